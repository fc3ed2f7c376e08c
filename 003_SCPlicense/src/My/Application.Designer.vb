Namespace My
    ' The application of SCPlicense: one instance only; a second start hands its start to this one
    ' (ApplicationEvents.vb). It ends when frmMain closes.
    Partial Friend Class MyApplication
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = True
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.SCPlicense.frmMain
        End Sub
    End Class
End Namespace
