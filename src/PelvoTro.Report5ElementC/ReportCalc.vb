''' <summary>
''' Accumulates per-line production readings for a report (throughput samples, running seconds and
''' the earliest and latest reading times), then derives total output, uptime, downtime, utilisation
''' and average rate from them. Callers feed each reading through addThroughput, addUpTimeSecond and
''' setSaveTime. The read-only properties recompute on every read, and the Show and string variants
''' format those values with units. The day range given to the constructor chooses how the summed
''' throughput is converted to tons, and ConstDefine holds fixed string names beside it.
''' </summary>
Public Class ReportParameterCalc
    Private mAllThroughput As Double    '定义全部的产量
    ''' <summary>
    ''' Start reversed so the first setSaveTime sets both ends; with no readings the span stays
    ''' inverted and mAllTimeSecond gives 0.
    ''' </summary>
    Private _ActualBeginTime As Date = Date.MaxValue
    Private _ActualEndTime As Date = Date.MinValue
    Private _UpTimeSecond As Integer '运转秒数
    Public Sub addThroughput(ByVal pThroughput As Single)
        mAllThroughput += pThroughput
    End Sub
    Public ReadOnly Property mTotalizedFlow() As Double '累计产量
        Get
            If Me._TimeRangeDay = 1 Then
                ' The count is samples per hour, 0.5 with 7200 s.
                ' insertDataIntervalSecond must be positive and at most 7200. For example, 60
                ' s gives 60 samples, and a sum of 120000 gives 120000 / 60 / 1000 = 2 tons.
                Dim tmpAllCount As Double = 3600 / My.Settings.insertDataIntervalSecond

                Return Math.Round(mAllThroughput / tmpAllCount / 1000, 2)
            End If
            ' For any range other than one day the sum is halved, then divided by 1000; for
            ' example, a sum of 120000 gives 120000 / 2 / 1000 = 60.
            Return Math.Round(mAllThroughput / 2 / 1000, 2)
        End Get
    End Property
    Public ReadOnly Property mTotalizedFlowShow() As String
        Get
            Return mTotalizedFlow & "ton"
        End Get
    End Property

    ''' <summary>
    ''' Widens the span of the report to take in this reading's time.
    ''' </summary>
    Public Sub setSaveTime(ByVal pSaveTime As Date)
        If pSaveTime < _ActualBeginTime Then _ActualBeginTime = pSaveTime
        If pSaveTime > _ActualEndTime Then _ActualEndTime = pSaveTime
    End Sub

    Public Sub addUpTimeSecond(ByVal pSecond As Integer)
        Me._UpTimeSecond += pSecond
    End Sub

    Public ReadOnly Property mUpTime() As String
        Get
            Return String.Format("{0}hr", mUpTimeHour)
        End Get
    End Property
    Public ReadOnly Property mUpTimeSecond() As Integer
        Get
            Return _UpTimeSecond
        End Get
    End Property
    Public ReadOnly Property mUpTimeHour() As Double
        Get
            Return Math.Round(_UpTimeSecond / 60 / 60, 1)
        End Get
    End Property

    Private ReadOnly Property mDownTimeSecond() As Integer
        Get
            ' Clamped at zero because the uptime callers add can exceed the span between first and
            ' last readings; a span of 3600 s with 1800 s up gives 1800 s, shown as 0.5 hr.
            Return Math.Max(0, Me.mAllTimeSecond - Me._UpTimeSecond)
        End Get
    End Property
    Public ReadOnly Property mDownTimeHour() As Double
        Get
            Return Math.Round(mDownTimeSecond / 60 / 60, 1)
        End Get
    End Property
    Private ReadOnly Property mAllTimeSecond() As Integer
        Get
            ' Only a positive span counts; a single reading sets begin equal to end and yields
            ' zero seconds.
            If Me._ActualEndTime > _ActualBeginTime Then
                Return _ActualEndTime.Subtract(_ActualBeginTime).TotalSeconds
            End If
            Return 0
        End Get
    End Property


    Public ReadOnly Property mDownTime() As String
        Get
            Return String.Format("{0}hr", Math.Round(mDownTimeSecond / 60 / 60, 1))
        End Get
    End Property
    Public ReadOnly Property mMachineUsePercentShow() As String
        Get
            Return String.Format("{0}%", Math.Round(mMachineUsePercent * 100, 0))
        End Get
    End Property

    Public ReadOnly Property mMachineUsePercent() As Single
        Get
            ' Tested first, so an empty report with zero span and zero uptime counts as 100%.
            ' Otherwise uptime over span is capped at 1, so 1800 of 3600 s gives 0.5, shown as
            ' "50%".
            If Me._UpTimeSecond = Me.mAllTimeSecond Then
                Return 1
            ElseIf Me._UpTimeSecond = 0 Then
                Return 0
            Else
                Return Math.Min(CSng(Me._UpTimeSecond / Me.mAllTimeSecond), 1)
            End If
        End Get
    End Property

    Public ReadOnly Property mAvgRate() As Single
        Get
            ' mUpTimeHour is rounded to one decimal, so uptime that rounds to 0.0 hours returns 0
            ' rather than dividing by zero. Otherwise 2 tons over 4.0 hours gives 2 / 4 * 1000 =
            ' 500 kg/h.
            If mUpTimeHour <= 0 Then Return 0
            Return Math.Round(mTotalizedFlow / mUpTimeHour * 1000, 2)
        End Get
    End Property

    Public ReadOnly Property mAvgRateShow() As String
        Get
            Return mAvgRate & "kg/h"
        End Get
    End Property

    Public Property mIndex As Integer
    Public Property mLineName As String
    Public Property mStopCounter As Integer
    ''' <summary>
    ''' Set once in the constructor; only the value 1 switches mTotalizedFlow to the
    ''' per-sample-interval conversion.
    ''' </summary>
    Private _TimeRangeDay As Integer
    Public Sub New(ByVal pIndex As Integer, ByVal pLineName As String, ByVal pTimeRangeDay As Integer)
        Me.mIndex = pIndex
        Me.mLineName = pLineName
        Me._TimeRangeDay = pTimeRangeDay
    End Sub

End Class
Public Class ConstDefine
    Public Const cMainDatabase As String = "mainDatabase"
    Public Const cSlaveDatabase As String = "slaveDatabase"
    Public Const cSyncSlaveDatabase As String = "syncSlaveDatabase"

    Public Const cOneWaySync As String = "oneWaySync"
End Class
