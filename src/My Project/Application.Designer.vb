Namespace My
    Partial Friend Class MyApplication
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.QuickCalendar.frmMain
        End Sub
    End Class
End Namespace
