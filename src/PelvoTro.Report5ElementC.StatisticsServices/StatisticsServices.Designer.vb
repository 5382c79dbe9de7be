<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StatisticsServices
    Inherits System.ServiceProcess.ServiceBase

    'UserService 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If

            disposeMe(disposing)
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ' Windows 服务设计器所必需的
    Private components As System.ComponentModel.IContainer

    ' 注意: 以下过程是 Windows 服务设计器所必需的
    ' 可以使用 Windows 服务设计器修改它。  
    ' 不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        ' 
        ' StatisticsServices
        ' 
        Me.CanPauseAndContinue = True
        Me.ServiceName = "DORMEVAN.ReportC.StatisticsServices"

    End Sub


End Class
