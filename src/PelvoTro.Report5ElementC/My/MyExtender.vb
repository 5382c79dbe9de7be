Imports PelvoTro.Report5ElementC.Entitys

Namespace My
    ''' <summary>
    ''' The program's shared objects; init creates them when the main window loads.
    ''' </summary>
    Friend Module MyExtender
        Public mRegistry As MyRegistry
        Public mConnectionManager As ConnectionManager
        Public mGlobalTimer As GlobalTimer
        Public mReportExport As ReportExport
        Public mMainForm As MainForm
        Public mAppEvents As MyAppEvents

        ''' <summary>
        ''' Throws when the database can't be reached, so the start stops there.
        ''' </summary>
        Public Sub init()
            mRegistry = New MyRegistry
            mAppEvents = New MyAppEvents
            mConnectionManager = New ConnectionManager
            Using vConnection = mConnectionManager.mainConnection
                vConnection.Open()
            End Using
            ' The statistics service reads the database from this value.
            mRegistry.saveValue("myConnectionString", mConnectionManager.currentConnectionString)
            mGlobalTimer = New GlobalTimer
            mGlobalTimer.init()
            mReportExport = New ReportExport
            mReportExport.init()
            mGlobalTimer.run()
        End Sub

        Public Sub disposeGlobal(ByVal disposing As Boolean)
            If disposing Then
                If mReportExport IsNot Nothing Then mReportExport.Dispose()
                If mGlobalTimer IsNot Nothing Then mGlobalTimer.Dispose()
            End If
            mReportExport = Nothing
            mGlobalTimer = Nothing
            mMainForm = Nothing
        End Sub
    End Module

    ''' <summary>
    ''' Raises selectedTempDatabaseFile when the program switches between the live database and
    ''' the history view.
    ''' </summary>
    Public Class MyAppEvents
        Public Event selectedTempDatabaseFile As EventHandler

        Public Sub raiseSelectedTempDatabaseFile()
            RaiseEvent selectedTempDatabaseFile(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class MyException
        Public Class DataBaseSyncFailedException
            Inherits Exception
        End Class

        Public Shared Sub disposeMyException(ByVal pException As Exception)
            MsgBox(pException.Message, MsgBoxStyle.OkOnly, My.Application.Info.Title)
        End Sub
    End Class
End Namespace
