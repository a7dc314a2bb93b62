Imports WindowsApplication1

''' <summary>
''' Activate Program, Extend Subscription, About and the demo reminder, opened as the program opens them.
''' </summary>
Public Class DialogTests

    ''' <summary>
    ''' Reads one value from the ZipCodeSearch / Settings section with GetSetting; a key that was
    ''' never saved gives the empty-string default.
    ''' </summary>
    Private Shared Function Setting(ByVal key As String) As String
        Return GetSetting("ZipCodeSearch", "Settings", key, "")
    End Function

    ''' <summary>
    ''' The arguments come as key, value pairs: ("FirstName", "Old") saves FirstName = Old. An even
    ''' count is therefore expected.
    ''' </summary>
    Private Shared Sub SaveSettings(ByVal ParamArray keyValues() As String)
        For i As Integer = 0 To keyValues.Length - 1 Step 2
            SaveSetting("ZipCodeSearch", "Settings", keyValues(i), keyValues(i + 1))
        Next
    End Sub

    ''' <summary>Clicks the menu item and answers the dialog it opens; returns the messages shown.</summary>
    Private Shared Function Answer(Of T As Form)(ByVal item As ToolStripMenuItem, ByVal user As Action(Of T)) As List(Of String)
        ' The Dialogs helper exists before the click, so its timer is already running while the
        ' menu item's modal dialog blocks PerformClick. The answer casts the form to T, lets the
        ' test act, then closes the form so the modal call returns. Returning inside Using still
        ' hands back the filled list, because Dispose only stops the timer and disposes the forms.
        Using d As New Dialogs(Sub(f)
                                   user(CType(f, T))
                                   f.Close()
                               End Sub)
            item.PerformClick()
            Return d.Messages
        End Using
    End Function

    <Fact>
    Public Sub Activation_SavesTheDetailsAndReportsTheLicenceServersRefusal()
        ' Old values are stored first, so the test can prove that the dialog shows them and that
        ' the new ones replace them.
        SaveSettings("FirstName", "Old", "LastName", "Name", "LastPaypalEmail", "old@example.com", "LastTransactionID", "OLD")
        Dim frm As Form1 = Dialogs.OpenMainWindow()
        Dim shown As String = ""
        Dim messages As List(Of String) = Answer(Of Activation)(frm.RegisterProgramToolStripMenuItem,
            Sub(a)
                ' This is read before the boxes are overwritten. It checks that the dialog was
                ' filled from FirstName and LastPaypalEmail.
                shown = a.txtFirstName.Text & " " & a.txtPaypalEmail.Text
                a.txtFirstName.Text = "Ada"
                a.txtLastName.Text = "Byron"
                a.txtPaypalEmail.Text = "ada@example.com"
                a.txtTransactionID.Text = "TXN7"
                a.btnActivate.PerformClick()
                Assert.True(a.Visible)
            End Sub)
        Assert.Equal("Old old@example.com", shown)
        Assert.Equal({"The activation could not be validated. Please check your details and try again."}, messages)
        ' The new details are saved even though the activation was refused.
        Assert.Equal({"Ada", "Byron", "ada@example.com", "TXN7"}, {Setting("FirstName"), Setting("LastName"), Setting("LastPaypalEmail"), Setting("LastTransactionID")})
        frm.Close()
    End Sub

    <Fact>
    Public Sub Activation_EmptyBoxIsNamedAndNothingSaved()
        ' A single space in the last name box counts as empty. The message names that box, and
        ' FirstName keeps "Kept" although its box was changed, so nothing is saved when a box is
        ' empty.
        SaveSettings("FirstName", "Kept", "LastName", "Kept")
        Dim frm As Form1 = Dialogs.OpenMainWindow()
        Dim messages As List(Of String) = Answer(Of Activation)(frm.RegisterProgramToolStripMenuItem,
            Sub(a)
                a.txtFirstName.Text = "Changed"
                a.txtLastName.Text = " "
                a.btnActivate.PerformClick()
            End Sub)
        Assert.Equal({"Please enter your last name."}, messages)
        Assert.Equal("Kept", Setting("FirstName"))
        frm.Close()
    End Sub

    <Fact>
    Public Sub Reminder_ActivateTheProgramOpensActivation()
        ' The test builds and shows Form1 itself, not through OpenMainWindow, so that its own
        ' answer can press Activate on the reminder before leaving demo mode.
        Dim frm As New Form1()
        Dim opened As Boolean
        Using New Dialogs(Sub(f)
                              Dim nag As frmNag = CType(f, frmNag)
                              nag.btnActivate.PerformClick()
                              ' Single fails unless the Activate click left exactly one Activation
                              ' window open.
                              Dim activation As Activation = Application.OpenForms.OfType(Of Activation)().Single()
                              opened = activation.Visible
                              activation.Close()
                              ' Continuing in demo mode ends the reminder's modal loop, which lets
                              ' frm.Show return.
                              nag.btnDemo.PerformClick()
                          End Sub)
            frm.Show()
        End Using
        Assert.True(opened)
        frm.Close()
    End Sub

    <Fact>
    Public Sub ExtendSub_OkSavesThePaymentAndCancelSavesNothing()
        SaveSettings("LastPaypalEmail", "old@example.com", "LastTransactionID", "OLD")
        Dim frm As Form1 = Dialogs.OpenMainWindow()
        Answer(Of ExtendSub)(frm.ExtendSubscriptionToolStripMenuItem,
            Sub(x)
                x.txtPaypalEmail.Text = "cancelled@example.com"
                x.btnCancel.PerformClick()
            End Sub)
        Assert.Equal("old@example.com", Setting("LastPaypalEmail"))
        Dim messages As List(Of String) = Answer(Of ExtendSub)(frm.ExtendSubscriptionToolStripMenuItem,
            Sub(x)
                ' An empty transaction ID is refused with a message and the dialog stays visible.
                ' Only the second OK, with both boxes filled, hides it and saves the payment.
                x.txtTransactionID.Text = ""
                x.btnOK.PerformClick()
                Assert.True(x.Visible)
                x.txtPaypalEmail.Text = "new@example.com"
                x.txtTransactionID.Text = "TXN9"
                x.btnOK.PerformClick()
                Assert.False(x.Visible)
            End Sub)
        Assert.Equal({"Please enter your transaction ID."}, messages)
        Assert.Equal({"new@example.com", "TXN9"}, {Setting("LastPaypalEmail"), Setting("LastTransactionID")})
        frm.Close()
    End Sub

    <Fact>
    Public Sub About_ShowsTheVersion()
        Dim frm As Form1 = Dialogs.OpenMainWindow()
        Dim text As String = ""
        Answer(Of about)(frm.AboutZipCodeSearchToolStripMenuItem,
            Sub(a)
                text = a.lblAbout.Text
                a.btnOK.PerformClick()
                Assert.False(a.Visible)
            End Sub)
        Assert.Contains("Zip Code Tools", text)
        Assert.Contains("Version " & Application.ProductVersion, text)
        Assert.Contains("Copyright 2008-" & Year(Now), text)
        frm.Close()
    End Sub
End Class
