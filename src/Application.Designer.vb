Namespace My
    'The application framework starts the program with CafeForm as its main form.
    Partial Friend Class MyApplication
        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.AppSettings.CafeForm
        End Sub
    End Class
End Namespace
