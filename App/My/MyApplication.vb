Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' The program starts on WindowsApplication1.Form1; zipcodetools.Form1 is built but not started.
        ''' </summary>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.WindowsApplication1.Form1
        End Sub

    End Class

End Namespace
