Imports System.Reflection

''' <summary>
''' Answers the modal windows the program opens during a test, as a user would: a Forms timer
''' finds each new one and hands it to the test's answer. Message boxes are read and closed.
''' </summary>
Friend Class Dialogs
    Implements IDisposable

    Private WithEvents tmr As New Timer With {.Interval = 50}
    Private ReadOnly answer As Action(Of Form)
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Seen As New List(Of Form)
    ''' <summary>The button message boxes are answered with, such as "Yes"; by default they are closed.</summary>
    Public MessageButton As String

    ''' <param name="answer">Called once for each new dialog; by default the dialog is closed.</param>
    Sub New(Optional ByVal answer As Action(Of Form) = Nothing)
        Me.answer = If(answer, Sub(f) f.Close())
        tmr.Start()
    End Sub

    Private Sub tmr_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmr.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.Modal AndAlso Not Seen.Contains(f) Then
                Seen.Add(f)
                ' Mono's message box draws its text itself; the text is kept in this field.
                Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                If text IsNot Nothing Then
                    Messages.Add(CStr(text.GetValue(f)))
                    Dim press As Button = f.Controls.OfType(Of Button)().FirstOrDefault(Function(b) b.Text.Replace("&", "") = MessageButton)
                    If press Is Nothing Then f.Close() Else press.PerformClick()
                Else
                    ' Answered after the tick, so that what the answer opens runs its own loop.
                    f.BeginInvoke(answer, f)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Opens the main window as the program does; the demo reminder is left with "Continue in Demo Mode".
    ''' </summary>
    Shared Function OpenMainWindow(Optional ByVal registered As Boolean = False) As WindowsApplication1.Form1
        Dim frm As New WindowsApplication1.Form1()
        frm.Registered = registered
        Using New Dialogs(Sub(f) CType(f, WindowsApplication1.frmNag).btnDemo.PerformClick())
            frm.Show()
        End Using
        Return frm
    End Function

    ''' <summary>
    ''' Answers Mono's save dialog: types the file name and presses Save, or presses Cancel.
    ''' </summary>
    Shared Sub SaveAs(ByVal dialog As Form, ByVal fileName As String)
        If fileName IsNot Nothing Then
            ' The file name box is the combo box that does not list the filter.
            dialog.Controls.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) AndAlso Not c.Text.Contains("(*.")).Text = fileName
        End If
        dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = If(fileName Is Nothing, "Cancel", "Save")).PerformClick()
    End Sub

    ''' <summary>
    ''' Also disposes the dialogs it answered: Close does not dispose a modal dialog, and Mono's
    ''' finalizer of an undisposed form fails once its window is gone.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        tmr.Dispose()
        For Each f As Form In Seen
            f.Dispose()
        Next
    End Sub
End Class
