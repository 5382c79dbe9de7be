Imports PelvoTro.Report5ElementC.Entitys

''' <summary>
''' One report day from the raw readings, with that day's stop reasons.
''' </summary>
Public Class FMDayReport
    Inherits FMPeriodReport

    Public Sub New()
        Me.Name = "FMDayReport"
        Me.Text = "Day report"
    End Sub

    ''' <summary>
    ''' Reads the raw readings rather than the half-hour statistics, and also binds that line's stop
    ''' reasons for the report day to the data source ETStopReason{n}.
    ''' </summary>
    Protected Overrides Function loadLine(ByVal pIndex As Integer, ByVal pBegin As Date, ByVal pEnd As Date, ByVal pCalc As ReportParameterCalc) As Object
        Using lStopReason As New DAStopReason(My.MyExtender.mConnectionManager.currentConnectionString)
            lStopReason.mCondition.fPLCNum = pIndex
            ' Packs the day as a yyyyMMdd number. pBegin is the report day plus reportTime
            ' minutes, so it keeps that day's date while reportTime is under a day.
            lStopReason.mCondition.fReportDay = pBegin.Year * 10000 + pBegin.Month * 100 + pBegin.Day
            setData(String.Format("ETStopReason{0}", pIndex), lStopReason.mFunctions.getListByCondition("DayByOnePLC"))
        End Using
        Using lQuery As New DAPMAII_PLC_Data(pIndex, My.MyExtender.mConnectionManager.currentConnectionString)
            lQuery.mCondition.fSaveTime = pBegin
            ' The upper bound stops one second short of pEnd, which is the start of the next
            ' report day.
            lQuery.mCondition2.fSaveTime = pEnd.AddSeconds(-1)
            Dim lPLCDatas = lQuery.mFunctions.getListByCondition("fSaveTime")
            ' Each raw reading counts as insertDataIntervalSecond seconds of up time, not the 1800
            ' seconds of a statistics row.
            addReadings(lPLCDatas, pCalc, My.Settings.insertDataIntervalSecond)
            Return lPLCDatas
        End Using
    End Function
End Class
