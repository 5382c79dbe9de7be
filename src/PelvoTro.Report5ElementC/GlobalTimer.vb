' Turns a one-second timer into three coarser events: one near each :00 and :30 second, one in
' minutes :00 and :30 of the hour, and one once more than 24 hours have passed. Call init to set
' the last-fired times, then run to start ticking. Each tick compares the clock with those times.
' Handlers run on thread-pool threads, and mHalt stops both ticks and queued raises.
Imports System.Timers
Imports System.Threading
Public Class GlobalTimer
    Implements IDisposable


    Event eOverHalfMinute As EventHandler
    Dim _halfMinuteLast As Date
    Event eOverHalfHour As EventHandler
    Dim _halfHourLast As Date
    Event eOverDay As EventHandler
    Dim _dayLast As Date

    Protected WithEvents _Timer As System.Timers.Timer

    ''' <summary>
    ''' Without this call the last times stay at Date.MinValue, so the first tick would already
    ''' queue the day event.
    ''' </summary>
    Public Function init() As Boolean
        Dim now As Date = Date.Now
        _halfMinuteLast = now
        _halfHourLast = now
        _dayLast = now
        mInitOK = True
    End Function


    ''' <summary>
    ''' 是否暂停
    ''' </summary>
    ''' <remarks></remarks>
    Public Property mHalt As Boolean
    ''' <summary>
    ''' 是否初始化完成
    ''' </summary>
    ''' <remarks></remarks>
    Public Property mInitOK As Boolean
    Public Function run() As Boolean
        ' The timer repeats by default, and assigning the WithEvents field hooks _Timer_Elapsed to
        ' it.
        _Timer = New System.Timers.Timer(1000)
        _Timer.Start()
    End Function

    ''' <summary>
    ''' Makes a tick that overlaps a running one return at once.
    ''' </summary>
    Private _doing As Boolean = False
    Private Sub _Timer_Elapsed(sender As Object, e As System.Timers.ElapsedEventArgs) Handles _Timer.Elapsed
        If mHalt Then Exit Sub
        If _doing Then Exit Sub

        Try
            _doing = True
            Dim now As Date = Date.Now
            Dim sinceHalfMinute = now.Subtract(_halfMinuteLast)
            ' A tick in the first two seconds of a half minute fires, so a tick that skips :00 or
            ' :30 still fires at the next second; over two seconds since the last fire stops a
            ' second tick in those two seconds from firing again.
            If sinceHalfMinute.TotalSeconds > 2 AndAlso now.Second Mod 30 < 2 Then
                ' The last time moves only while a handler is subscribed, so with none the check
                ' stays armed.
                If Not eOverHalfMinuteEvent Is Nothing Then
                    _halfMinuteLast = now
                    ThreadPool.QueueUserWorkItem(AddressOf raiseHalfMinute)
                End If

            End If

            Dim sinceHalfHour = now.Subtract(_halfHourLast)
            ' Only the first tick in minute 0 or 30 passes: a fire at 10:30:00 blocks until
            ' 10:31:00, when the minute is no longer 30.
            If sinceHalfHour.TotalMinutes > 1 AndAlso (now.Minute = 0 OrElse now.Minute = 30) Then
                _halfHourLast = now
                If Not eOverHalfHourEvent Is Nothing Then
                    ThreadPool.QueueUserWorkItem(AddressOf raiseHalfHour)
                End If
            End If

            Dim sinceDay = now.Subtract(_dayLast)
            ' Measured from init or the last raise, not midnight: after init at 08:15 it fires on
            ' the first tick after 08:15 next day.
            If sinceDay.TotalHours > 24 Then
                If Not eOverDayEvent Is Nothing Then
                    _dayLast = now
                    ThreadPool.QueueUserWorkItem(AddressOf raiseDay)
                End If
            End If
        Catch ex As Exception
            My.Application.Log.WriteException(ex, TraceEventType.Error, "GlobalTimer._Timer_Elapsed", 103)
        Finally
            ' Cleared even after an exception so later ticks still run.
            _doing = False
        End Try


    End Sub
    Private Sub raiseHalfMinute()
        ' Rechecked because mHalt may be set after this was queued.
        If mHalt Then Exit Sub

        ' The local copy keeps the null check and the call on the same delegate.
        Dim handler As EventHandler = eOverHalfMinuteEvent
        If handler IsNot Nothing Then
            handler(Me, EventArgs.Empty)
        End If

    End Sub

    Private Sub raiseHalfHour()
        If mHalt Then Exit Sub

        Dim handler As EventHandler = eOverHalfHourEvent
        If handler IsNot Nothing Then
            handler(Me, EventArgs.Empty)
        End If
    End Sub

    Private Sub raiseDay()
        If mHalt Then Exit Sub

        Dim handler As EventHandler = eOverDayEvent
        If handler IsNot Nothing Then
            handler(Me, EventArgs.Empty)
        End If
    End Sub

    Private disposedValue As Boolean = False        ' 检测冗余的调用	


    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            ' Halting first makes already queued raises return without calling handlers.
            Me.mHalt = True


            If disposing Then
            End If
            If Not _Timer Is Nothing Then
                _Timer.Stop()
            End If
            _Timer = Nothing

            _halfMinuteLast = Nothing
            _halfHourLast = Nothing
            _dayLast = Nothing
        End If
        Me.disposedValue = True
    End Sub
#Region "IDisposable Support"
    ' Visual Basic 添加此代码是为了正确实现可处置模式。

    Public Sub Dispose() Implements IDisposable.Dispose
        ' 不要更改此代码。请将清理代码放入上面的 Dispose(disposing As Boolean) 中。
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
