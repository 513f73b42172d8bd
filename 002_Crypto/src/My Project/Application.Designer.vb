Namespace My

    ' Arranque del programa (MyType WindowsForms): la ventana principal es Frm_Codifica
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThrough()> _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = False
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        <Global.System.Diagnostics.DebuggerStepThrough()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Crypto.Frm_Codifica
            Global.AppContext.AppConfig.PathSettings.MainForm = Me.MainForm
            Global.AppContext.AppConfig.PathSettings.MainFormType = GetType(Global.Crypto.Frm_Codifica)
        End Sub

    End Class

End Namespace
