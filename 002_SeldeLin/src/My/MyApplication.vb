' Connects the application's lifetime events to logging and the ComServer singleton. Startup
' initializes ComServer before writing a startup entry. Shutdown stops it before writing a
' shutdown entry. Unhandled exceptions go to both NLog and LogFile.
Imports System.Data.SqlClient
Imports NLog



Namespace My
    Partial Friend Class MyApplication

        Private Sub MyApplication_UnhandledException(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            Dim logger As NLog.Logger = LogManager.GetCurrentClassLogger()
            Dim st As New StackTrace(e.Exception, True)
            Dim sf As StackFrame = st.GetFrame(0)

            Dim line As Integer = sf.GetFileLineNumber()
            ' The exception object is passed itself, so NLog receives its full details.
            logger.[Error](e.Exception, "UnhandledException")

            LogFile(e.Exception, True, "")
        End Sub

        Private Sub MyApplication_Startup(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup
            ' Init runs before any startup logging.
            ComServer.Instance.Init()

            Log.WriteEntry("Application Startup.")
        End Sub

        Private Sub MyApplication_Shutdown(sender As Object, e As EventArgs) Handles Me.Shutdown
            ComServer.Instance.Shutdown()

            Log.WriteEntry("Application ShutDown.")
        End Sub

    End Class
End Namespace
