Namespace My
    Partial Friend Class MyApplication
        ''' <summary>
        ''' Sets Form1's default instance as the form the program shows first.
        ''' </summary>
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.timer_act.Form1
        End Sub
    End Class
End Namespace
