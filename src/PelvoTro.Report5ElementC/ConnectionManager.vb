Imports System.Data.SqlClient

''' <summary>
''' Gives the connection string in use: the main database, or the history view restored from a
''' backup while mUseBackupDatabase is set.
''' </summary>
Public Class ConnectionManager
    Public ReadOnly mLockConnection As New Object
    Private ReadOnly _mainConnectionString As String
    Private _UseBackupDatabase As Boolean

    Public Sub New()
        _mainConnectionString = New ConfigProxy().readConnectionString(ConstDefine.cMainDatabase, My.Settings.mainDatabase)
    End Sub

    Public ReadOnly Property backupViewName() As String
        Get
            Return New SqlConnectionStringBuilder(_mainConnectionString).InitialCatalog & "_History"
        End Get
    End Property

    Public ReadOnly Property currentConnectionString() As String
        Get
            If Not mUseBackupDatabase Then Return _mainConnectionString
            Dim vBuilder As New SqlConnectionStringBuilder(_mainConnectionString)
            vBuilder.InitialCatalog = backupViewName
            Return vBuilder.ConnectionString
        End Get
    End Property

    ''' <summary>
    ''' A new connection to the main database, whichever database is in use.
    ''' </summary>
    Public Function mainConnection() As SqlConnection
        Return New SqlConnection(_mainConnectionString)
    End Function

    Public Property mUseBackupDatabase() As Boolean
        Get
            Return _UseBackupDatabase
        End Get
        Set(ByVal value As Boolean)
            If value = _UseBackupDatabase Then Return
            _UseBackupDatabase = value
            If My.mAppEvents IsNot Nothing Then My.mAppEvents.raiseSelectedTempDatabaseFile()
        End Set
    End Property
End Class
