Option Strict On
Option Explicit On

Imports System

Namespace My.Resources
    
    '''<summary>
    '''  一个强类型的资源类，用于查找本地化的字符串等。
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()>  _
    Friend Module Resources
        
        Private resourceMan As Global.System.Resources.ResourceManager
        
        Private resourceCulture As Global.System.Globalization.CultureInfo
        
        '''<summary>
        '''  返回此类使用的缓存的 ResourceManager 实例。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("PelvoTro.Report5ElementC.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property
        
        '''<summary>
        '''  使用此强类型资源类，为所有资源查找
        '''  重写当前线程的 CurrentUICulture 属性。
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set
                resourceCulture = value
            End Set
        End Property
        '''<summary>
        '''  Looks up a localized string similar to Cannot open the database connection: 
        '''</summary>
        Friend ReadOnly Property canNotOpenConnection() As String
            Get
                Return ResourceManager.GetString("canNotOpenConnection", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Load this backup file into the history view? The history view it holds now is replaced.
        '''</summary>
        Friend ReadOnly Property confirmToImport() As String
            Get
                Return ResourceManager.GetString("confirmToImport", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The backup file could not be loaded.
        '''</summary>
        Friend ReadOnly Property errorOnImportDBBack() As String
            Get
                Return ResourceManager.GetString("errorOnImportDBBack", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Not available while the history view is in use.
        '''</summary>
        Friend ReadOnly Property noAccessOnBackupMode() As String
            Get
                Return ResourceManager.GetString("noAccessOnBackupMode", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The program cannot start.
        '''</summary>
        Friend ReadOnly Property rsErrorBegin() As String
            Get
                Return ResourceManager.GetString("rsErrorBegin", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Wrong user name or password.
        '''</summary>
        Friend ReadOnly Property rsLoginFailed() As String
            Get
                Return ResourceManager.GetString("rsLoginFailed", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Signed in.
        '''</summary>
        Friend ReadOnly Property rsLoginSuccess() As String
            Get
                Return ResourceManager.GetString("rsLoginSuccess", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The user settings are saved.
        '''</summary>
        Friend ReadOnly Property rsModifyUserSuccess() As String
            Get
                Return ResourceManager.GetString("rsModifyUserSuccess", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to Successfully saved.
        '''</summary>
        Friend ReadOnly Property rsSuccessfullySaved() As String
            Get
                Return ResourceManager.GetString("rsSuccessfullySaved", resourceCulture)
            End Get
        End Property
        
        '''<summary>
        '''  Looks up a localized string similar to The backup is loaded into the history view.
        '''</summary>
        Friend ReadOnly Property successImportBackupDB() As String
            Get
                Return ResourceManager.GetString("successImportBackupDB", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
