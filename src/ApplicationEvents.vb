Namespace My
    ''' <summary>
    ''' Starts Form1 as the main window, one instance only. A second start hands its first argument
    ''' to the running window through CmdLineArg and NewCmdLine, which Form1_Activated reads.
    ''' </summary>
    Partial Friend Class MyApplication
        Public NewCmdLine As Boolean
        Public CmdLineArg As String

        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = True
            Me.EnableVisualStyles = True
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.EZTranscribe.Form1
        End Sub

        Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, ByVal e As Global.Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance
            If e.CommandLine.Count > 0 Then
                CmdLineArg = e.CommandLine(0)
                NewCmdLine = True
            End If
            e.BringToForeground = True
        End Sub
    End Class
End Namespace
