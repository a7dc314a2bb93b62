Namespace WindowsApplication1
''' <summary>
''' Collects the licensee's name, payment e-mail and transaction ID, saves them under the
''' ZipCodeSearch Settings keys and has the register downloader validate them. Load refills the
''' boxes from those same four keys, so reopening the dialog shows the last values entered.
''' </summary>
Public Class Activation

    Private Sub Activation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtFirstName.Text = GetSetting("ZipCodeSearch", "Settings", "FirstName", "")
        txtLastName.Text = GetSetting("ZipCodeSearch", "Settings", "LastName", "")
        txtPaypalEmail.Text = GetSetting("ZipCodeSearch", "Settings", "LastPaypalEmail", "")
        txtTransactionID.Text = GetSetting("ZipCodeSearch", "Settings", "LastTransactionID", "")
    End Sub

    Private Sub btnActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnActivate.Click
        ' If the check fails, the method exits before saving anything and the dialog stays open.
        If Not BoxesFilled(txtFirstName, txtLastName, txtPaypalEmail, txtTransactionID) Then
            Exit Sub
        End If
        SaveSetting("ZipCodeSearch", "Settings", "FirstName", txtFirstName.Text)
        SaveSetting("ZipCodeSearch", "Settings", "LastName", txtLastName.Text)
        SaveSetting("ZipCodeSearch", "Settings", "LastPaypalEmail", txtPaypalEmail.Text)
        SaveSetting("ZipCodeSearch", "Settings", "LastTransactionID", txtTransactionID.Text)
        ' The licence server alone decides: ValidateActivation reads the settings saved above.
        If New register.FtpFileDownloader().ValidateActivation() Then
            ' Form1 reads Registered only when it is constructed, so the new state takes effect
            ' after a restart.
            MessageBox.Show("The program is now activated. Please start it again.")
            Me.Close()
        Else
            MessageBox.Show("The activation could not be validated. Please check your details and try again.")
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
End Namespace
