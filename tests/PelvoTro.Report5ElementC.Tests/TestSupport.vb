Imports System.Reflection
Imports System.Windows.Forms

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The test database (the SQL Server stand-in on port 14331 that tests/run starts), and ways to
''' drive the forms: private handlers are called by name, modal windows are answered.
''' </summary>
Module TestSupport
    Public Const TestConnectionString As String = "Data Source=127.0.0.1,14331;Initial Catalog=Report5ElementC;User ID=sa;Password=report5"

    ''' <summary>
    ''' Under Mono a settings class reads the .config of the entry program, and a test run has none:
    ''' point it at this test assembly's .config instead.
    ''' </summary>
    Public Sub useTestConfig(ByVal pSettings As System.Configuration.ApplicationSettingsBase)
        Dim vProvider = pSettings.Properties.Cast(Of System.Configuration.SettingsProperty).First().Provider
        Dim vImpl = GetType(System.Configuration.LocalFileSettingsProvider).GetField("impl", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(vProvider)
        Dim vUser As String = IO.Path.Combine(IO.Path.GetTempPath(), "report5-tests-user.config")
        Dim vMap As New System.Configuration.ExeConfigurationFileMap With {.ExeConfigFilename = AppDomain.CurrentDomain.SetupInformation.ConfigurationFile, .LocalUserConfigFilename = vUser, .RoamingUserConfigFilename = vUser}
        vImpl.GetType().GetField("exeMapCurrent", BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(vImpl, vMap)
        pSettings.Reload()
    End Sub

    Public Function sql(ByVal pText As String, ParamArray pValues() As Object) As Object
        Using vConnection As New SqlConnection(TestConnectionString), vCommand As New SqlCommand(pText, vConnection)
            For i As Integer = 0 To pValues.Length - 1
                vCommand.Parameters.AddWithValue("@p" & i, pValues(i))
            Next
            vConnection.Open()
            Return vCommand.ExecuteScalar()
        End Using
    End Function

    Public Function reportDay(ByVal pDay As Date) As Integer
        Return pDay.Year * 10000 + pDay.Month * 100 + pDay.Day
    End Function

    Public Sub clearTables()
        sql("DELETE FROM StopReason")
        For i As Integer = 1 To 4
            sql(String.Format("DELETE FROM PMAII_PLC{0}_Data; DELETE FROM PMAII_PLC{0}_Data_Statistics", i))
        Next
    End Sub

    Public Sub addReading(ByVal pLine As Integer, ByVal pTime As Date, ByVal pThroughput As Single)
        sql(String.Format("INSERT INTO PMAII_PLC{0}_Data (fActualThroughput, fScrewSpeed, fDriveTorque, fExtruderVacuum, fSaveTime) VALUES (@p0, 300, 50, 80, @p1)", pLine), pThroughput, pTime)
    End Sub

    Public Function count(ByVal pTable As String, Optional ByVal pWhere As String = "1=1", Optional ByVal pValue As Object = Nothing) As Integer
        Return CInt(sql("SELECT COUNT(*) FROM [" & pTable & "] WHERE " & pWhere, If(pValue, 0)))
    End Function

    ''' <summary>
    ''' Calls a method the form or class keeps private, such as an event handler.
    ''' </summary>
    Public Function invoke(ByVal pTarget As Object, ByVal pMethod As String, ParamArray pArguments() As Object) As Object
        Return pTarget.GetType().GetMethod(pMethod, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).Invoke(pTarget, pArguments)
    End Function

    Public Sub click(ByVal pForm As Object, ByVal pHandler As String)
        invoke(pForm, pHandler, pForm, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Runs pAction; every modal window it opens goes to pAnswer (when given), then a message box
    ''' is answered Yes/OK. Gives the texts of the message boxes.
    ''' </summary>
    Public Function answering(ByVal pAction As Action, Optional ByVal pAnswer As Action(Of Form) = Nothing) As List(Of String)
        Dim vMessages As New List(Of String)
        Dim vSeen As New HashSet(Of Form)
        Dim vTimer As New Timer With {.Interval = 50}
        AddHandler vTimer.Tick,
            Sub()
                For Each vForm As Form In Application.OpenForms.Cast(Of Form).ToArray()
                    If Not vForm.Modal OrElse Not vForm.Visible OrElse vSeen.Contains(vForm) Then Continue For
                    vSeen.Add(vForm)
                    Dim vText = vForm.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                    If vText IsNot Nothing Then
                        vMessages.Add(CStr(vText.GetValue(vForm)))
                        vForm.DialogResult = DialogResult.Yes
                    ElseIf pAnswer IsNot Nothing Then
                        ' Posted, so that a message box it opens meets a timer that still ticks.
                        vForm.BeginInvoke(pAnswer, vForm)
                    End If
                Next
            End Sub
        vTimer.Start()
        Try
            pAction()
        Finally
            vTimer.Dispose()
        End Try
        Return vMessages
    End Function
End Module

''' <summary>
''' A desktop test: the program's settings read the test .config as built, which is put back
''' afterwards; the shared objects that init makes are there; the tables start empty.
''' </summary>
Public MustInherit Class DesktopTest
    Implements IDisposable

    Private ReadOnly _MachineValues As New MachineValues

    Protected Sub New()
        restoreConfig()
        clearTables()
        App.mAppEvents = New App.MyAppEvents
        App.mConnectionManager = New ConnectionManager
        App.mRegistry = New MyRegistry
    End Sub

    ''' <summary>
    ''' Puts the test .config back as built (the build copies app.config beside it as test.config)
    ''' and reads the settings from it again.
    ''' </summary>
    Protected Sub restoreConfig()
        IO.File.Copy(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "test.config"), AppDomain.CurrentDomain.SetupInformation.ConfigurationFile, True)
        useTestConfig(App.MySettings.Default)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            For Each vForm As Form In Application.OpenForms.Cast(Of Form).ToArray()
                vForm.Dispose()
            Next
            App.disposeGlobal(True)
            restoreConfig()
        Finally
            _MachineValues.Dispose()
        End Try
    End Sub
End Class

''' <summary>
''' The program's registry (MyRegistry), keeping the values that the tests change there, where the
''' statistics service reads them: put back when disposed, and a value that was not there is removed
''' again.
''' </summary>
Public Class MachineValues
    Inherits MyRegistry
    Implements IDisposable

    Private ReadOnly _Values As New Dictionary(Of String, Object)

    Public Sub New()
        For Each vName As String In {"myConnectionString", "reportTime"}
            _Values(vName) = readValue(vName)
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each vValue In _Values
            If vValue.Value Is Nothing Then getMyKey(True).DeleteValue(vValue.Key, False) Else saveValue(vValue.Key, vValue.Value)
        Next
    End Sub
End Class
