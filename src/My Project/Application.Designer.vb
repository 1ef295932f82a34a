Namespace My

    'Program 1 (Zakazky) starts by default, program 2 (Uzke_misto) with the argument Uzke_misto.
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = False
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Protected Overrides Sub OnCreateMainForm()
            If Me.CommandLineArgs.Contains("Uzke_misto") Then
                Me.MainForm = Global.Bottlenec.Uzke_misto
            Else
                Me.MainForm = Global.Bottlenec.Zakazky
            End If
        End Sub
    End Class
End Namespace
