' Sets up the Visual Basic application framework with Windows authentication, multiple instances,
' visual styles, settings saved on exit and shutdown when the main form closes. It also registers
' the embedded assembly resolver before the main form is created.
Namespace My

    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>  _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = false
            Me.EnableVisualStyles = true
            Me.SaveMySettingsOnExit = true
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
            ' This runs in the constructor, which precedes OnCreateMainForm, so the resolver
            ' exists before the Main form type is touched.
            Global.Singletons.EmbeddedAssemblyLoader.RegisterAssemblyResolver()
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>  _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.Final_Fantasy_XIII_2.Main
        End Sub
    End Class
End Namespace
