' Runs the day report export once a day from a shared timer. init attaches run to the global
' timer's half-minute event, and run starts exportDayReport on a new STA thread when the clock is
' just past the configured report time. The day export first deletes year-old rows for each
' configured line. It then shows the stop-reason form for the previous day and exports the day
' report, showing the result in a message box. checkThread reports which export thread is still
' running, and Dispose detaches the timer handler.
Option Strict Off

Imports System.Threading
Imports System.Timers
Imports System.Convert
Imports PelvoTro.Report5ElementC.My
Imports PelvoTro.Report5ElementC.Entitys
Imports Mana.DBProxy.DBArmor
Imports Mana.ShareModel
''' <summary>
'''  report 导出管理
''' </summary>
''' <remarks></remarks>
Public Class ReportExport : Implements IDisposable

#Region "构造函数"
    ''' <summary>
    ''' Must be called before any export can happen; if the global timer does not exist yet, nothing
    ''' is attached and run is never called.
    ''' </summary>
    Public Sub init()
        If MyExtender.mGlobalTimer IsNot Nothing Then
            AddHandler MyExtender.mGlobalTimer.eOverHalfMinute, AddressOf run
        End If
    End Sub
#End Region

    Private Sub run(ByVal sender As Object, ByVal e As EventArgs)
        Dim lDateTimeCurrent As Date = Date.Now
        Dim lDateTimeReportTime As Date = Date.Today.AddMinutes(My.Settings.reportTime)
        ' Passes only between 10 and 50 seconds after the report time. Example: reportTime 480
        ' gives 08:00; at 08:00:30 both gaps are 30 seconds, so the thread starts, while 08:00:05
        ' and 08:00:55 fall outside.
        If (lDateTimeCurrent.Subtract(lDateTimeReportTime).TotalSeconds > 10 AndAlso (lDateTimeReportTime.AddMinutes(1) - lDateTimeCurrent).TotalSeconds > 10) Then
            pDayThread = New Thread(AddressOf exportDayReport)
            ' A single-threaded apartment is set because this thread shows dialogs and message
            ' boxes.
            pDayThread.SetApartmentState(Threading.ApartmentState.STA)
            pDayThread.Start()
        End If
    End Sub

    ''' <summary>
    ''' Checks week, then month, then day, so when several are alive only the first is named.
    ''' </summary>
    Function checkThread() As HandleResult(Of String)
        If pWeekThread IsNot Nothing AndAlso pWeekThread.IsAlive Then
            Return New HandleResult(Of String)(EMHandleResult.DOING, "week report")
        ElseIf pMonthThread IsNot Nothing AndAlso pMonthThread.IsAlive Then
            Return New HandleResult(Of String)(EMHandleResult.DOING, "month report")
        ElseIf pDayThread IsNot Nothing AndAlso pDayThread.IsAlive Then
            Return New HandleResult(Of String)(EMHandleResult.DOING, "day report")
        End If
        Return New HandleResult(Of String)(EMHandleResult.OK)
    End Function
    Sub exportDayReport()
        ' It runs on a thread of its own, where an uncaught error would end the program.
        Try
            ' Old history is removed before the stop-reason dialog and the report.
            clearOldData()
            Dim lResult As HandleResult(Of String)
            Using FMStopReason
                ' The dialog's time is set to the same clock time one day earlier.
                FMStopReason.mStopReasonTime = Date.Now.AddDays(-1)
                FMStopReason.ShowDialog()
                FMStopReason.Close()
            End Using

            ' The Using block has already disposed this form, so the name is reset before the next
            ' step.
            FMStopReason = Nothing
            Using FMDayReport
                lResult = FMDayReport.exportReport()
                MsgBox(lResult.mValue, MsgBoxStyle.OkOnly, My.Application.Info.Title)
            End Using
            FMDayReport = Nothing
        Catch ex As Exception
            My.Application.Log.WriteException(ex, TraceEventType.Error, "ReportExport.exportDayReport")
            MsgBox("Export error：" & ex.Message, MsgBoxStyle.OkOnly, My.Application.Info.Title)
        End Try

    End Sub
    ''' <summary>
    ''' Unlike the day export, this has no Try block, so an error here is not caught in this method.
    ''' </summary>
    Sub exportWeekReport()
        Using FMWeekReport
            FMWeekReport.exportReport()
        End Using
        FMWeekReport = Nothing
    End Sub
    Sub clearOldData()
        ' Both the raw data and the statistics of every line use this cutoff, one year before now.
        Dim lDate As Date = DateTime.Now.AddYears(-1)
        ' Lines are numbered from 1 to allLine.Count; with no lines configured the loop body never
        ' runs.
        For i = 1 To My.Settings.allLine.Count
            Using lData As New DAPMAII_PLC_Data(i, MyExtender.mConnectionManager.currentConnectionString)
                lData.mCondition.fSaveTime = lDate
                lData.mFunctions.deleteByCondition("clearHistory")
            End Using
            Using lStatistics As New DAPMAII_PLC_Data_Statistics(i, MyExtender.mConnectionManager.currentConnectionString)
                lStatistics.mCondition.fSaveTime = lDate
                lStatistics.mFunctions.deleteByCondition("clearHistory")
            End Using
        Next
    End Sub
    Sub exportMonthReport()
        Using FMMonthReport
            FMMonthReport.exportReport()
        End Using
        FMMonthReport = Nothing
    End Sub

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls
    Private pWeekThread As System.Threading.Thread
    Private pMonthThread As System.Threading.Thread
    Private pDayThread As System.Threading.Thread


    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                If MyExtender.mGlobalTimer IsNot Nothing Then
                    RemoveHandler MyExtender.mGlobalTimer.eOverHalfMinute, AddressOf run
                End If

            End If

            ' Only the references are dropped; running threads are not stopped or joined.
            pWeekThread = Nothing
            pMonthThread = Nothing
            pDayThread = Nothing
        End If
        ' Once this is set, repeated calls skip the block above, so the handler is removed at most
        ' once.
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
