Namespace My
    Partial Class MyApplication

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
