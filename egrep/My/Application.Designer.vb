' The My application of the program: the compiler's My template (MyType WindowsForms) supplies
' the base class and the entry point Main; this part says which form starts the program.
Namespace My

    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            ' Splash hides itself after Launch (it is never closed), so the application lives on
            ' while Form1 is open; Form1 ends it with Application.Exit, and Esc or closing Splash
            ' before the launch ends it too.
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()>
        Protected Overrides Sub OnCreateMainForm()
            ' Splash is the only path that calls Session.InitSession and shows Form1.
            Me.MainForm = Global.e_grep.Splash
        End Sub

    End Class

End Namespace
