' Hosts the statistics as a Windows service. OnStart creates the timer and both statistics workers
' and wires them together before anything runs, and OnStop tears them down in the reverse
' dependency order. Each worker's init reads mGlobalTimer from this object, so the timer must
' exist first, and it starts only after every handler is attached, so no tick can arrive before
' the subscriptions.
Imports PelvoTro.Report5ElementC.Entitys

Public Class StatisticsServices

    Public mGlobalTimer As GlobalTimer
    Public mStopReasonStatistics As StopReasonStatistics
    Public mRealDataStatistics As RealDataStatistics
    Public mRegistry As MyRegistry

    Public Sub New()

        ' The Me.InitializeComponent call is required for designer support.
        Me.InitializeComponent()

    End Sub

    ' The main entry point for the process
    <MTAThread()> _
    <System.Diagnostics.DebuggerNonUserCode()> _
    Shared Sub Main()
        Dim ServicesToRun() As System.ServiceProcess.ServiceBase

        ServicesToRun = New System.ServiceProcess.ServiceBase() {New StatisticsServices}

        System.ServiceProcess.ServiceBase.Run(ServicesToRun)
    End Sub

    Protected Overrides Sub OnStart(ByVal args() As String)

        mRegistry = New MyRegistry

        mGlobalTimer = New GlobalTimer
        ' Sets the timer's last-fire times to now, so the day event first fires 24 hours after
        ' start-up.
        mGlobalTimer.init()

        mStopReasonStatistics = New StopReasonStatistics
        ' Passing Me lets the worker subscribe to mGlobalTimer, which must already be assigned
        ' here.
        mStopReasonStatistics.init(Me)

        mRealDataStatistics = New RealDataStatistics
        mRealDataStatistics.init(Me)

        ' Started last, so the first tick comes after both workers have subscribed.
        mGlobalTimer.run()

    End Sub

    Protected Overrides Sub OnStop()
        If Not mGlobalTimer Is Nothing Then
            ' Disposing the timer first sets its halt flag, so no event reaches the workers while
            ' they are being disposed.
            mGlobalTimer.Dispose()
        End If
        If Not mStopReasonStatistics Is Nothing Then
            mStopReasonStatistics.Dispose()
        End If
        If Not mRealDataStatistics Is Nothing Then
            mRealDataStatistics.Dispose()
        End If
        mGlobalTimer = Nothing
        mStopReasonStatistics = Nothing
        mRealDataStatistics = Nothing
    End Sub


    ''' <summary>
    ''' With disposing False, it skips the Dispose calls and only drops the references, including
    ''' mRegistry, which OnStop keeps.
    ''' </summary>
    Protected Sub disposeMe(ByVal disposing As Boolean)
        If disposing Then
            If Not mGlobalTimer Is Nothing Then
                mGlobalTimer.Dispose()
            End If

            If Not mStopReasonStatistics Is Nothing Then
                mStopReasonStatistics.Dispose()
            End If

            If Not mRealDataStatistics Is Nothing Then
                mRealDataStatistics.Dispose()
            End If

        End If
        mGlobalTimer = Nothing
        mStopReasonStatistics = Nothing
        mRealDataStatistics = Nothing
        mRegistry = Nothing
    End Sub


End Class
