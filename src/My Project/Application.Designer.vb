Namespace My

    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThrough()> _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = False
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        <Global.System.Diagnostics.DebuggerStepThrough()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.MT2451.mFrmMT2451
        End Sub

        ''' <summary>
        ''' The host form runs as a dialog: under Mono, a main form that closes inside the range
        ''' screen's modal loop leaves Application.Run waiting for ever, while a dialog's loop ends.
        ''' A dialog must be enabled to be shown.
        ''' </summary>
        Protected Overrides Sub OnRun()
            OnCreateMainForm()
            Me.MainForm.Enabled = True
            Me.MainForm.ShowDialog()
        End Sub
    End Class

End Namespace
