''' <summary>
''' One calendar month from the half-hour statistics.
''' </summary>
Public Class FMMonthReport
    Inherits FMPeriodReport

    Public Sub New()
        Me.Name = "FMMonthReport"
        Me.Text = "Month report"
    End Sub

    ''' <summary>
    ''' Any day maps to the first day of its month.
    ''' </summary>
    Protected Overrides Function periodStart(ByVal pDay As Date) As Date
        Return New Date(pDay.Year, pDay.Month, 1)
    End Function

    ''' <summary>
    ''' AddMonths gives the first day of the next month, whatever the month's length.
    ''' </summary>
    Protected Overrides Function periodEnd(ByVal pStart As Date) As Date
        Return pStart.AddMonths(1)
    End Function
End Class
