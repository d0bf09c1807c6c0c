Option Strict On
Option Explicit On

Namespace My

    'The start: WindowsFormsApplicationBase runs the program with fmAP403 as its main form,
    'after the settings are read and the database connection is opened.
    Partial Friend Class MyApplication

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = False
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutDownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            bmBase.LoadSettings()
            FitsDB.OpenDB()
            Me.MainForm = Global.AP403.fmAP403
        End Sub
    End Class
End Namespace
