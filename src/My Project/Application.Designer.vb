Option Strict On
Option Explicit On

Namespace My

    ''' <summary>
    ''' Starts the program with frmMain. My.Forms.frmMain is the default instance, so the form shown
    ''' is the same frmMain that DeviceDefinitions.vb, FTDI.vb and the other forms reach.
    ''' </summary>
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
            Me.MainForm = Global.My.MyProject.Forms.frmMain
        End Sub

        ''' <summary>
        ''' SaveMySettingsOnExit: the settings, the meter names among them, are saved as the
        ''' program ends.
        ''' </summary>
        Private Sub MyApplication_Shutdown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shutdown
            If SaveMySettingsOnExit Then My.Settings.Save()
        End Sub
    End Class
End Namespace
