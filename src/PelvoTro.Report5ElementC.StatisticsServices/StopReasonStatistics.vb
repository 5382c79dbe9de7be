' Every half minute, per production line, this code turns PLC rows into stop-reason records. init
' subscribes run to the shared timer's half-minute event. Each run rereads settings, checks that
' the database is reachable, and fixes the report day's 24-hour window. It then loads each line's
' uncounted rows with initLineData, or extends them with readLineData, in a dictionary that
' persists across cycles. createStopReason groups low-throughput rows into stops via
' createStopReasonSecond, and run stores the stops, writes the counted flags back and drops those
' rows from memory.
Imports PelvoTro.Report5ElementC.Entitys
Imports Mana.DBProxy
Imports Mana.DBProxy.DBArmor
Imports Mana.ShareModel

Public Class StopReasonStatistics
    Implements IDisposable
    Private myServices As StatisticsServices
    ''' <summary>
    ''' Rows not yet counted, keyed by line number. The last element of each list is the row the
    ''' next incremental read continues after.
    ''' </summary>
    Private _PLCDataListDict As Dictionary(Of Integer, DBList(Of ETPMAII_PLC_Data))
    ''' <summary>
    ''' 统计日期
    ''' </summary>
    Private _ReportDay As Integer
    ''' <summary>
    ''' Window bounds are reportTime minutes past midnight of the report date and past midnight of
    ''' the following day, so the window always spans exactly 24 hours.
    ''' </summary>
    Private _Begin As Date
    Private _EndTime As Date
    Private _ReportTime As Integer
    Private _ConnectionString As String
    ''' <summary>
    ''' When pServices is Nothing, nothing is stored. When the timer is missing, run is not
    ''' subscribed and no statistics are produced by this class.
    ''' </summary>
    Public Sub init(ByVal pServices As StatisticsServices)
        If (pServices Is Nothing) Then Return
        myServices = pServices
        If (Not myServices.mGlobalTimer Is Nothing) Then
            AddHandler myServices.mGlobalTimer.eOverHalfMinute, AddressOf run
        End If

        My.Application.Log.WriteEntry("停车原因统计类初始化完成", TraceEventType.Information)
    End Sub
    ''' <summary>
    ''' 每30秒执行一次停车原因统计
    ''' </summary>
    Public Sub run(ByVal sender As Object, ByVal e As EventArgs)
        Try
            '生产数据的时间
            _ReportTime = CType(myServices.mRegistry.readValue("reportTime", My.MySettings.Default.reportTime), Integer)
            _ConnectionString = CType(myServices.mRegistry.readValue("myConnectionString", My.MySettings.Default.myConnectionString1), String)

            '连接数据库，尝试访问数据库
            Try
                ' This probe only tests reachability. On failure the cycle returns before any
                ' window or in-memory state is changed, and the next timer tick retries.
                Dim _SqlConnection As New SqlClient.SqlConnection(_ConnectionString)
                _SqlConnection.Open()

                If (_SqlConnection.State = ConnectionState.Open) Then
                    _SqlConnection.Close()
                End If
            Catch ex As Exception
                My.Application.Log.WriteException(ex, TraceEventType.Error, "尝试连接数据库时出现错误", 301)
                Return
            End Try

            Dim _ReportDate As Date = Date.Now
            ' reportTime is in minutes after midnight. With 480, a run at 06:30 (390 minutes)
            ' still belongs to the previous day's report, so the report date moves back one day.
            If Date.Now.TimeOfDay.TotalMinutes < _ReportTime Then
                _ReportDate = Date.Now.AddDays(-1)
            End If
            ' Packs the report date as a yyyymmdd integer, e.g. month 3, day 7 gives year*10000 +
            ' 307. This is the day stored on each ETStopReason.
            _ReportDay = _ReportDate.Year * 10000 + _ReportDate.Month * 100 + _ReportDate.Day
            _Begin = _ReportDate.Date.AddMinutes(_ReportTime)
            _EndTime = _ReportDate.Date.AddDays(1).AddMinutes(_ReportTime)
            ' The dictionary is built once and then kept. A line whose first read fails, or that
            ' the first cycle did not reach, is loaded again on a later cycle.
            If _PLCDataListDict Is Nothing Then
                _PLCDataListDict = New Dictionary(Of Integer, DBList(Of ETPMAII_PLC_Data))
                For Each _LineIndex As String In My.Settings.allLine
                    Dim _Result As HandleResult(Of DBList(Of ETPMAII_PLC_Data)) = Me.initLineData(CType(_LineIndex, Integer))
                    If _Result.mResult = EMHandleResult.读取成功 Then
                        Me._PLCDataListDict.Add(CType(_LineIndex, Integer), _Result.mValue)
                    End If
                Next
            Else
                ' 读取新增数据
                For Each _LineIndex As Integer In Me._PLCDataListDict.Keys

                    Dim _LastData As ETPMAII_PLC_Data = Nothing
                    ' An empty list leaves _LastData as Nothing, so readLineData drops the fID
                    ' lower bound and reloads every uncounted row in the window.
                    If Me._PLCDataListDict(_LineIndex).Count > 0 Then
                        _LastData = Me._PLCDataListDict(_LineIndex)(Me._PLCDataListDict(_LineIndex).Count - 1)
                    End If

                    Dim _result As HandleResult(Of DBList(Of ETPMAII_PLC_Data)) = Me.readLineData(_LineIndex, _LastData)
                    If _result.mResult = EMHandleResult.读取成功 Then
                        Me._PLCDataListDict(_LineIndex).AddRange(_result.mValue)
                    End If
                Next
                ' TryParse skips entries in allLine that are not numbers, and ContainsKey limits
                ' this pass to lines whose first load failed or were added later.
                For Each _LineIndex As String In My.Settings.allLine
                    Dim _Line As Integer
                    If Integer.TryParse(_LineIndex, _Line) AndAlso Not Me._PLCDataListDict.ContainsKey(_Line) Then
                        Dim _Result As HandleResult(Of DBList(Of ETPMAII_PLC_Data)) = Me.initLineData(_Line)
                        If _Result.mResult = EMHandleResult.读取成功 Then Me._PLCDataListDict.Add(_Line, _Result.mValue)
                    End If
                Next
            End If

            '按照线别生成停车原因
            For Each _LineIndex As Integer In Me._PLCDataListDict.Keys
                ' Stops are only written when at least one was closed this cycle; the DAStopReason
                ' connection is opened and disposed per line.
                Dim _StopReasonListResult As HandleResult(Of List(Of ETStopReason)) = createStopReason(_LineIndex, Me._PLCDataListDict(_LineIndex))
                If (_StopReasonListResult.mResult = EMHandleResult.读取成功 AndAlso _StopReasonListResult.mValue IsNot Nothing AndAlso _StopReasonListResult.mValue.Count > 0) Then
                    '入库
                    Using _daStopReason As New DAStopReason(_ConnectionString)

                        If (_StopReasonListResult.mValue.Count > 0) Then
                            _daStopReason.insertAllAndSubmit(_StopReasonListResult.mValue)
                        End If
                        My.Application.Log.WriteEntry("生成Line" & _LineIndex & "停车原因，共" & _StopReasonListResult.mValue.Count.ToString & "条", TraceEventType.Information, 401)
                    End Using
                End If

                ' The flag write-back only happens when the list reports submitRequird.
                If (Me._PLCDataListDict(_LineIndex).submitRequird) Then
                    Using _daPMAII_PLC_Data As New DAPMAII_PLC_Data(_LineIndex, Me._ConnectionString)
                        Dim _countedDataList As List(Of ETPMAII_PLC_Data) = Me._PLCDataListDict(_LineIndex).Where(Function(p) p.fStopReasonStatistics = True).ToList
                        '将数据的状态设置为已统计
                        _daPMAII_PLC_Data.submit(_countedDataList)
                        ' Removing counted rows keeps memory bounded. What remains is an open stop
                        ' run whose end has not arrived yet, and the next read continues after its
                        ' last row.
                        Me._PLCDataListDict(_LineIndex).RemoveAll(Function(p) p.fStopReasonStatistics = True)
                        Me._PLCDataListDict(_LineIndex).recycle()
                    End Using

                End If

            Next

        Catch ex As Exception
            ' 记录日志
            My.Application.Log.WriteException(ex, TraceEventType.Error, "定时统计生产数据,出现错误", 106)
        End Try
    End Sub
    ''' <summary>
    ''' 生成停车原因
    ''' </summary>
    Private Function createStopReason(ByVal pIndex As Integer, ByVal pDataList As DBList(Of ETPMAII_PLC_Data)) As HandleResult(Of List(Of ETStopReason))
        ' Rows are walked in list order. A run of consecutive rows at or below stopThroughput
        ' forms one stop, which is closed only when a row above the threshold follows. A run still
        ' open at the end of the list stays unmarked and in memory, so it is completed on a later
        ' cycle.
        Dim _StopThroughput As Integer = My.MySettings.Default.stopThroughput
        Dim _StopReasonList As New List(Of ETStopReason)
        Dim _tmpStopData As New DBList(Of ETPMAII_PLC_Data)
        Dim _isStopReason As Boolean = False

        For Each _Data As ETPMAII_PLC_Data In pDataList
            ' The comparison is inclusive, so a row exactly at stopThroughput counts as stopped.
            If _Data.fActualThroughput <= _StopThroughput Then
                _tmpStopData.Add(_Data)
                If _isStopReason = False Then _isStopReason = True
            Else


                ' The first running row after a stop closes it. The stop rows are converted and
                ' the buffer is cleared, so the next stop starts empty.
                If (_isStopReason = True) Then
                    _isStopReason = False


                    If (_tmpStopData.Count >= 0) Then
                        Dim _hr As HandleResult(Of ETStopReason) = Me.createStopReasonSecond(pIndex, _tmpStopData)

                        If _hr.mResult = EMHandleResult.读取成功 Then _StopReasonList.Add(_hr.mValue)
                    End If
                    _tmpStopData.Clear()


                End If
                ' Running rows are marked counted too, so they are written back and removed even
                ' though they produce no record.
                _Data.fStopReasonStatistics = True
                _Data.autoSetChanged()
            End If
        Next
        Return New HandleResult(Of List(Of ETStopReason))(EMHandleResult.读取成功, _StopReasonList)
    End Function

    ''' <summary>
    ''' Builds one stop from the buffered rows. Its date and time come from the first row, and its
    ''' length is the row count times insertDataIntervalSecond. Every row is also marked counted.
    ''' </summary>
    Private Function createStopReasonSecond(ByVal pIndex As Integer, ByVal pStopDataList As DBList(Of ETPMAII_PLC_Data)) As HandleResult(Of ETStopReason)
        If (pStopDataList Is Nothing OrElse pStopDataList.Count = 0) Then Return New HandleResult(Of ETStopReason)(EMHandleResult.无需处理)
        Dim _StopReason As ETStopReason = Nothing
        Dim _TotalSeconds As Integer = 0
        For Each _Data As ETPMAII_PLC_Data In pStopDataList

            ' _TotalSeconds is still zero only on the first row, as long as
            ' insertDataIntervalSecond is positive.
            If _TotalSeconds = 0 Then
                _StopReason = New ETStopReason(pIndex, _ReportDay)
                _StopReason.fDate = _Data.fSaveTime.ToShortDateString
                _StopReason.fTime = _Data.fSaveTime.ToLongTimeString
            End If
            '增加秒数

            _TotalSeconds += My.Settings.insertDataIntervalSecond

            ' Each row keeps its cumulative offset into the stop, e.g. 10, 20, 30 seconds for a
            ' 10-second interval.
            _Data.mStopSecond = _TotalSeconds
            _Data.fStopReasonStatistics = True
            _Data.autoSetChanged()
        Next

        If _StopReason IsNot Nothing Then
            '根据秒数计算分钟
            _StopReason.fMinutes = CInt(Math.Floor(_TotalSeconds / 60))
            Return New HandleResult(Of ETStopReason)(EMHandleResult.读取成功, _StopReason)
        End If
        Return New HandleResult(Of ETStopReason)(EMHandleResult.读取失败)
    End Function
    ''' <summary>
    ''' 读取指定线别的附加数据
    ''' </summary>
    Private Function initLineData(ByVal pIndex As Integer) As HandleResult(Of DBList(Of ETPMAII_PLC_Data))
        ' Runs two queries on one data-access object: first the last row already counted in the
        ' window, then the uncounted rows after it. This skips rows a previous process already
        ' processed.
        Using _DAPMAII_PLC_Data As New DAPMAII_PLC_Data(pIndex, _ConnectionString)
            Dim _LastData As ETPMAII_PLC_Data = Nothing
            Try
                ' A lookup failure returns 读取失败, so run leaves this line out of the dictionary and
                ' retries it on a later cycle.
                _DAPMAII_PLC_Data.mDBAgent.addCondition2("fStopReasonStatistics", CompareType.相等, True, "")
                _DAPMAII_PLC_Data.mDBAgent.addBetweenCondition3("fSaveTime", _Begin, _EndTime, LogicType.并且, False)
                _DAPMAII_PLC_Data.mDBAgent.addOrder("fID", False)
                _LastData = _DAPMAII_PLC_Data.mFunctions.getOneByCondition("", "")
            Catch ex As Exception
                ' 记录日志
                My.Application.Log.WriteException(ex, TraceEventType.Error, "初始化线" & pIndex & "读取开始位时出现错误", 201)
                Return New HandleResult(Of DBList(Of ETPMAII_PLC_Data))(EMHandleResult.读取失败)
            End Try
            Try

                ' Conditions and order from the first query are cleared. Otherwise the True and
                ' False flag conditions would be combined in the second query.
                _DAPMAII_PLC_Data.clearCondition()
                _DAPMAII_PLC_Data.mDBAgent.addCondition2("fStopReasonStatistics", CompareType.相等, False, "")
                _DAPMAII_PLC_Data.mDBAgent.addBetweenCondition3("fSaveTime", _Begin, _EndTime, LogicType.并且, False)
                ' With no counted row in the window, every uncounted row in it is loaded.
                If (_LastData IsNot Nothing) Then
                    _DAPMAII_PLC_Data.mDBAgent.addCondition2("fID", CompareType.大于, _LastData.fID, "")
                End If
                _DAPMAII_PLC_Data.mDBAgent.clearOrder()
                _DAPMAII_PLC_Data.mDBAgent.addOrder("fID", True)

                Return New HandleResult(Of DBList(Of ETPMAII_PLC_Data))(EMHandleResult.读取成功, _DAPMAII_PLC_Data.mFunctions.getDBListByOuterCondition)

            Catch ex As Exception
                ' 记录日志
                My.Application.Log.WriteException(ex, TraceEventType.Error, "初始化线" & pIndex & "的汇总数据时出现错误", 201)
                Return New HandleResult(Of DBList(Of ETPMAII_PLC_Data))(EMHandleResult.读取失败)
            End Try
        End Using
    End Function
    ''' <summary>
    ''' 读取指定线别的附加数据
    ''' </summary>
    Private Function readLineData(ByVal pIndex As Integer, ByVal pBeforeData As ETPMAII_PLC_Data) As HandleResult(Of DBList(Of ETPMAII_PLC_Data))
        ' Same filter as the second query of initLineData. Because pBeforeData is the newest row
        ' kept in memory, only rows added since then are returned, and the caller appends them in
        ' fID order.
        Using _DAPMAII_PLC_Data As New DAPMAII_PLC_Data(pIndex, _ConnectionString)
            Try
                _DAPMAII_PLC_Data.mDBAgent.addCondition2("fStopReasonStatistics", CompareType.相等, False, "")
                _DAPMAII_PLC_Data.mDBAgent.addBetweenCondition3("fSaveTime", _Begin, _EndTime, LogicType.并且, False)
                If (pBeforeData IsNot Nothing) Then
                    _DAPMAII_PLC_Data.mDBAgent.addCondition2("fID", CompareType.大于, pBeforeData.fID, "")
                End If
                _DAPMAII_PLC_Data.mDBAgent.clearOrder()
                _DAPMAII_PLC_Data.mDBAgent.addOrder("fID", True)

                Return New HandleResult(Of DBList(Of ETPMAII_PLC_Data))(EMHandleResult.读取成功, _DAPMAII_PLC_Data.mFunctions.getDBListByOuterCondition)

            Catch ex As Exception
                ' 记录日志
                My.Application.Log.WriteException(ex, TraceEventType.Error, "读取线" & pIndex & "的停车汇总数据时出现错误", 202)
                Return New HandleResult(Of DBList(Of ETPMAII_PLC_Data))(EMHandleResult.读取失败)
            End Try
        End Using
    End Function
#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only from Dispose(). It then clears each list and the dictionary, and
        ' logs the shutdown.
        If Not Me.disposedValue Then
            If disposing Then
                If (Me._PLCDataListDict IsNot Nothing) Then
                    For Each _value As DBList(Of ETPMAII_PLC_Data) In Me._PLCDataListDict.Values
                        _value.Clear()
                    Next
                    Me._PLCDataListDict.Clear()
                End If


                My.Application.Log.WriteEntry("停车原因统计类关闭", TraceEventType.Information)
            End If

            ' The reference is dropped on every first call. After that, disposedValue makes
            ' further calls do nothing.
            Me._PLCDataListDict = Nothing
        End If
        Me.disposedValue = True
    End Sub


    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
