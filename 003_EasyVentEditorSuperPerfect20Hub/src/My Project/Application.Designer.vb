Namespace My

    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.EasyVent_Editor_Super_Perfect_2._0___Hub.Form1
        End Sub
    End Class
End Namespace
