Imports System.Reflection

''' <summary>
''' Answers the modal windows the program opens during a test, as a user would: a Forms timer
''' finds each new one and hands it to the test's answer. Message boxes are read and closed.
''' </summary>
Friend Class Dialogs
    Implements IDisposable

    Private WithEvents tmr As New Timer With {.Interval = 50}
    Private ReadOnly answer As Action(Of Form)
    Private ReadOnly answered As New HashSet(Of Form)
    Public ReadOnly Messages As New List(Of String)
    Public ReadOnly Seen As New List(Of Form)

    ''' <param name="answer">Called once for each new dialog; by default the dialog is closed.</param>
    Sub New(Optional ByVal answer As Action(Of Form) = Nothing)
        Me.answer = If(answer, Sub(f) f.Close())
        tmr.Start()
    End Sub

    Private Sub tmr_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmr.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f.Modal AndAlso answered.Add(f) Then
                Seen.Add(f)
                ' Mono's message box draws its text itself; the text is kept in this field.
                Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                If text IsNot Nothing Then
                    Messages.Add(CStr(text.GetValue(f)))
                    f.Close()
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

    Public Sub Dispose() Implements IDisposable.Dispose
        tmr.Dispose()
    End Sub
End Class
