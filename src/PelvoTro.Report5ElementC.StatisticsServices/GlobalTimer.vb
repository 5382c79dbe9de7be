' Raises half-minute, half-hour and daily events from a one-second timer by comparing the current
' time with the time each event last fired. init must run before run, because it sets all three
' last-fire times to now, and run then creates and starts the timer. Each event is raised on a
' thread pool thread, so handlers can overlap each other and later ticks. The _doing flag drops a
' tick while an earlier one is still working, and mHalt, set by Dispose, makes both ticks and
' queued raises return without raising anything.
Imports System.Threading

Public Class GlobalTimer
    Implements IDisposable

    Public Event eOverHalfMinute As EventHandler
    Dim _halfMinuteLast As Date

    Public Event eOverHalfHour As EventHandler
    Dim _halfHourLast As Date

    Public Event eOverDay As EventHandler
    Dim _dayLast As Date

    Protected WithEvents _Timer As Timers.Timer


    Dim _mHalt As Boolean
    Dim _mInitOK As Boolean

    ''' <summary>
    ''' True only while a tick is being handled; a tick that arrives then returns at once instead of
    ''' waiting.
    ''' </summary>
    Dim _doing As Boolean = False
    Public Function init() As Boolean
        Dim lv_Now As Date = Date.Now
        _halfMinuteLast = lv_Now
        _halfHourLast = lv_Now
        _dayLast = lv_Now
        mInitOK = True


        My.Application.Log.WriteEntry("定时服务初始化完成", TraceEventType.Information)

        Return True
    End Function

    Public Property mHalt() As Boolean
        Get
            Return _mHalt
        End Get
        Set(ByVal value As Boolean)
            _mHalt = value
        End Set
    End Property

    Public Property mInitOK() As Boolean
        Get
            Return _mInitOK
        End Get
        Set(ByVal value As Boolean)
            _mInitOK = value
        End Set
    End Property

    Public Function run() As Boolean
        ' The interval is in milliseconds, and Timers.Timer repeats by default, so Elapsed runs
        ' about once a second on a pool thread.
        _Timer = New Timers.Timer(1000)
        _Timer.Start()
        Return True
    End Function

    Private Sub _Timer_Elapsed(ByVal sender As Object, ByVal e As System.Timers.ElapsedEventArgs) Handles _Timer.Elapsed
        If mHalt Then
            Exit Sub
        End If

        If _doing Then
            Exit Sub
        End If

        Try
            _doing = True
            Dim lv_Now As Date = DateTime.Now
            Dim lv_lastDay As TimeSpan = lv_Now.Subtract(_dayLast)
            Dim lv_lastHalfHour As TimeSpan = lv_Now.Subtract(_halfHourLast)
            Dim lv_lastHalfMinute As TimeSpan = lv_Now.Subtract(_halfMinuteLast)

            ' A tick in the first two seconds of a half minute fires, so a tick that skips second 0
            ' or 30 still fires at the next second; the two-second gap keeps a second tick in
            ' those two seconds from firing again.
            If lv_lastHalfMinute.TotalSeconds > 2 Then
                ' Example: a tick at 12:00:30.4 has Second 30, and 30 Mod 30 is 0, so it fires;
                ' the tick at 12:00:31.4 is only 1 s later and is skipped; at 12:00:32.4, 32 Mod
                ' 30 is 2, so it does not fire.
                If lv_Now.Second Mod 30 < 2 Then
                    If Not eOverHalfMinuteEvent Is Nothing Then
                        ' The half-minute and day times only advance when a handler is attached,
                        ' while the half-hour time advances whether or not one is.
                        _halfMinuteLast = lv_Now
                        System.Threading.ThreadPool.QueueUserWorkItem(AddressOf Me.raiseHalfMinute)
                    End If
                End If
            End If

            ' The more-than-one-minute gap makes minute 0 or 30 fire once. Example: after init at
            ' 12:29:30, the tick at 12:30:00 is only 0.5 min later and is skipped, but the tick at
            ' 12:30:31 is 61 s later and fires.
            If lv_lastHalfHour.TotalMinutes > 1 Then
                If lv_Now.Minute = 0 OrElse lv_Now.Minute = 30 Then
                    _halfHourLast = lv_Now
                    If Not eOverHalfHourEvent Is Nothing Then
                        System.Threading.ThreadPool.QueueUserWorkItem(AddressOf Me.raiseHalfHour)
                    End If
                End If
            End If

            ' Not tied to the clock: fires on the first tick more than 24 hours after init or the
            ' last firing, so an init at 08:15 first fires just after 08:15 the next day.
            If lv_lastDay.TotalHours > 24 Then
                If Not eOverDayEvent Is Nothing Then
                    _dayLast = lv_Now
                    System.Threading.ThreadPool.QueueUserWorkItem(AddressOf Me.raiseDay)
                End If
            End If

        Catch ex As Exception
            My.Application.Log.WriteException(ex, TraceEventType.Error, "GlobalTimer._Timer_Elapsed", 103)
        Finally
            _doing = False
        End Try
    End Sub

    ''' <summary>
    ''' Checks mHalt again because a work item queued before Dispose can still run afterwards.
    ''' </summary>
    Private Sub raiseHalfMinute()
        If mHalt Then
            Exit Sub
        End If
        RaiseEvent eOverHalfMinute(Me, EventArgs.Empty)
    End Sub

    Private Sub raiseHalfHour()
        If mHalt Then
            Exit Sub
        End If
        RaiseEvent eOverHalfHour(Me, EventArgs.Empty)
    End Sub

    Private Sub raiseDay()
        If mHalt Then
            Exit Sub
        End If
        RaiseEvent eOverDay(Me, EventArgs.Empty)
    End Sub

#Region "IDisposable Support"
    Private disposedValue As Boolean ' 检测冗余的调用

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            ' Halt is set before the timer stops so that ticks already running and raises already
            ' queued exit without raising.
            Me.mHalt = True
            If disposing Then
                My.Application.Log.WriteEntry("定时服务关闭", TraceEventType.Information)
            End If
            If Not _Timer Is Nothing Then
                _Timer.Stop()
            End If
            _Timer = Nothing
            ' Assigning Nothing to a Date sets it to Date.MinValue.
            _halfMinuteLast = Nothing
            _halfHourLast = Nothing
            _dayLast = Nothing
        End If
        Me.disposedValue = True
    End Sub

    ' VB 添加了此代码正确实现可释放模式。
    Public Sub Dispose() Implements IDisposable.Dispose
        ' 请勿更改此代码。将清理代码放入上面的 Dispose(ByVal disposing As Boolean) 中。
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
