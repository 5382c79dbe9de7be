''' <summary>
''' One week, Monday to Sunday, from the half-hour statistics.
''' </summary>
Public Class FMWeekReport
    Inherits FMPeriodReport

    Public Sub New()
        Me.Name = "FMWeekReport"
        Me.Text = "Week report"
    End Sub

    Protected Overrides Function periodStart(ByVal pDay As Date) As Date
        Return pDay.AddDays(-((pDay.DayOfWeek + 6) Mod 7))
    End Function

    Protected Overrides Function periodEnd(ByVal pStart As Date) As Date
        Return pStart.AddDays(7)
    End Function
End Class
