Namespace My

    Partial Friend Class MyApplication

        'Form1 is the main window; the application ends when it closes.
        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.CoastCon.Form1
        End Sub

    End Class

End Namespace
