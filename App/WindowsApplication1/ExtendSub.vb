Namespace WindowsApplication1
''' <summary>
''' Collects the payment e-mail and transaction ID for a subscription extension and stores them
''' under the same settings keys that Activation uses, filling both boxes from those keys on Load.
''' </summary>
Public Class ExtendSub

    Private Sub ExtendSub_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtPaypalEmail.Text = GetSetting("ZipCodeSearch", "Settings", "LastPaypalEmail", "")
        txtTransactionID.Text = GetSetting("ZipCodeSearch", "Settings", "LastTransactionID", "")
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' A failed check exits with nothing saved and the dialog still open.
        If Not BoxesFilled(txtPaypalEmail, txtTransactionID) Then
            Exit Sub
        End If
        ' Form1 checks the subscription with these two settings once this dialog closes.
        SaveSetting("ZipCodeSearch", "Settings", "LastPaypalEmail", txtPaypalEmail.Text)
        SaveSetting("ZipCodeSearch", "Settings", "LastTransactionID", txtTransactionID.Text)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancel closes without saving, but Form1 still runs its subscription check afterwards.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
End Namespace
