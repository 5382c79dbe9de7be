' Every half hour, computes PLC data statistics for the last 30 minutes for each line listed in
' the settings. init keeps the service and subscribes run to the service timer's eOverHalfHour
' event, and Dispose removes that subscription. Because the timer raises events on pool threads,
' run executes off the service thread.
Imports PelvoTro.Report5ElementC.Entitys

Public Class RealDataStatistics
    Implements IDisposable

    Dim myServices As StatisticsServices

#Region "IDisposable Support"
    Private disposedValue As Boolean ' 检测冗余的调用

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                If Not myServices Is Nothing AndAlso Not myServices.mGlobalTimer Is Nothing Then
                    ' Uses the same AddressOf run as init, so it removes exactly the handler that
                    ' init added.
                    RemoveHandler myServices.mGlobalTimer.eOverHalfHour, AddressOf run
                End If
                My.Application.Log.WriteEntry("实时数据统计类关闭", TraceEventType.Information)
            End If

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

    ''' <summary>
    ''' If pServices is Nothing, it returns without subscribing, so run is never called. If the
    ''' timer is Nothing, the start-up message is still logged, but there is no subscription.
    ''' </summary>
    Public Sub init(ByVal pServices As StatisticsServices)
        If pServices Is Nothing Then
            Exit Sub
        End If

        myServices = pServices
        If Not myServices.mGlobalTimer Is Nothing Then
            AddHandler myServices.mGlobalTimer.eOverHalfHour, AddressOf run
        End If

        My.Application.Log.WriteEntry("实时数据统计类初始化完成", TraceEventType.Information)
    End Sub

    Public Sub run(ByVal sender As Object, ByVal e As EventArgs)
        '实时数据统计
        Dim lv_lineID As Integer
        Dim lv_stime, lv_etime As Date
        Dim lv_str As String
        Dim lv_plc_data_Statistic As DAPMAII_PLC_Data_Statistics

        Try
            ' Example: an event at 12:30:01 gives 12:00:01 to 12:30:01. Date.Now is read twice, so
            ' the window can run a few milliseconds past 30 minutes.
            lv_stime = Date.Now.AddMinutes(-30)
            lv_etime = Date.Now

            For Each lv_str In My.Settings.allLine
                ' CInt throws on an entry that is not numeric, and the outer Catch then skips all
                ' remaining lines and the summary log entry.
                lv_lineID = CInt(lv_str)

                lv_plc_data_Statistic = New DAPMAII_PLC_Data_Statistics(lv_lineID, My.Settings.myConnectionString1)
                ' The Finally disposes each line's statistics object even when statistics throws,
                ' and the exception then ends the loop through the outer Catch.
                Try
                    lv_plc_data_Statistic.statistics(lv_stime, lv_etime)
                Finally
                    If Not lv_plc_data_Statistic Is Nothing Then
                        lv_plc_data_Statistic.Dispose()
                    End If
                End Try
            Next
            My.Application.Log.WriteEntry("定时统计生产数据,开始时间：" & lv_stime & "结束时间：" & lv_etime, TraceEventType.Information, 105)
        Catch ex As Exception
            My.Application.Log.WriteException(ex, TraceEventType.Error, "定时统计生产数据,出现错误", 106)
        End Try
    End Sub
End Class
