Namespace My
    Partial Class MyApplication
        Private Shared ReadOnly _Log As New Global.Microsoft.VisualBasic.Logging.Log

        Shared Sub New()
            ' Mono does not flush the log file when the program ends.
            _Log.DefaultFileLogWriter.AutoFlush = True
        End Sub

        ''' <summary>
        ''' One log for every thread: Mono gives each thread's My.Application a log of its own, whose
        ''' file writers collide on the one log file and throw.
        ''' </summary>
        Public Shadows ReadOnly Property Log() As Global.Microsoft.VisualBasic.Logging.Log
            Get
                Return _Log
            End Get
        End Property

        Private Sub MyApplication_Startup(sender As System.Object, e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup

        End Sub

        ''' <summary>
        ''' Logs every unhandled error and keeps the application running; only the exact
        ''' DataBaseSyncFailedException type gets extra handling first.
        ''' </summary>
        Private Sub MyApplication_UnhandledException(sender As System.Object, e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            If e.Exception.GetType() Is GetType(My.MyException.DataBaseSyncFailedException) Then
                My.MyException.disposeMyException(e.Exception)
            End If
            My.Application.Log.WriteException(e.Exception, TraceEventType.Error, "全局错误", 2)
            e.ExitApplication = False
        End Sub

    End Class
End Namespace
