Namespace WindowsApplication1
Public Class frmNag

    Private Sub btnDemo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDemo.Click
        ' Closing ends the modal reminder, which enables the main window again; a form shown with
        ' ShowDialog is not disposed by Close, so the instance stays alive.
        Me.Close()

    End Sub

    Private Sub frmNag_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.btnDemo.Focus()
    End Sub

    Private Sub btnActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivate.Click
        ' The reminder stays open while activation is shown.
        Activation.Show()
    End Sub

    Private Sub btnPurchase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPurchase.Click
        Diagnostics.Process.Start("http://www.shop.example/?ziptools")
    End Sub
End Class
End Namespace
