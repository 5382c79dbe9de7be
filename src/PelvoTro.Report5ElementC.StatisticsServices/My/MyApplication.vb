Namespace My
    Partial Friend Class MyApplication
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
    End Class
End Namespace
