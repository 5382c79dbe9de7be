' Reads and writes the executable's own configuration file: application settings in one fixed
' client-settings section, and connection strings named with that section name as a prefix. Every
' setter edits the Configuration opened in the constructor and then calls saveAppConfig, which
' writes the file and reopens it. Getters fall back to a caller-supplied default when a value is
' absent or empty. Setters throw when the applicationSettings group or the named setting is
' missing, so a setting must already be declared in the file before it can be changed.
Imports System.Configuration

Public Class ConfigProxy
    Private _Config As Configuration
    ''' <summary>
    ''' Name of the section inside applicationSettings that holds the settings; it is also the
    ''' prefix for connection string names.
    ''' </summary>
    Private _AppConfigKey As String = "PelvoTro.Report5ElementC.My.MySettings"
    Public Sub New()
        ' ConfigurationUserLevel.None opens the executable's shared config file, not a per-user
        ' file.
        _Config = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
    End Sub
    ''' <summary>
    ''' 保存当前修改
    ''' </summary>
    Public Sub saveAppConfig()
        ' The second argument, True, makes Save write the file even when nothing is flagged as
        ' modified.
        _Config.Save(ConfigurationSaveMode.Modified, True)
        ' Mono writes a later save of the same Configuration from the file as first read, which
        ' drops what was saved before; the next change starts from the saved file.
        _Config = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.None)
    End Sub
    ''' <summary>
    ''' 读取配置值
    ''' </summary>
    Public Function getAppSettingValue(ByVal pSettingName As String, ByVal pDefaultValue As String) As String
        ' A missing applicationSettings group throws here instead of returning the default.
        If _Config.SectionGroups("applicationSettings") Is Nothing Then
            Throw New ConfigurationErrorsException("配置文件缺少ModuleSettings块")
        End If
        Dim _SectionGroup As ConfigurationSectionGroup = _Config.GetSectionGroup("applicationSettings")
        Dim _Section As ClientSettingsSection = _SectionGroup.Sections.Get(_AppConfigKey)
        Dim _SettingElement As SettingElement = _Section.Settings.Get(pSettingName)
        ' An empty value counts as absent, so a setting stored as an empty value element returns
        ' pDefaultValue.
        If _SettingElement Is Nothing OrElse String.IsNullOrEmpty(_SettingElement.Value.ValueXml.InnerText) Then
            Return pDefaultValue
        End If
        Return _SettingElement.Value.ValueXml.InnerText
    End Function
    ''' <summary>
    ''' 修改值
    ''' </summary>
    ''' <param name="pSettingName">节点的名称</param>
    ''' <param name="pValue">值</param>
    Public Sub setApplicationSettingValue(ByVal pSettingName As String, ByVal pValue As String)
        If _Config.SectionGroups("applicationSettings") Is Nothing Then
            Throw New ConfigurationErrorsException("配置文件缺少applicationSettings块")
        End If
        Dim _SectionGroup As ConfigurationSectionGroup = _Config.GetSectionGroup("applicationSettings")
        Dim _Section As ClientSettingsSection = _SectionGroup.Sections.Get(_AppConfigKey)
        Dim _SettingElement As SettingElement = _Section.Settings.Get(pSettingName)
        If _SettingElement Is Nothing Then
            Throw New Exception("设置值在配置文件中不存在。")
        End If
        ' The value is changed in place, then the element is removed and re-added so the settings
        ' collection registers a change before saving.
        _SettingElement.Value.ValueXml.InnerText = pValue
        _Section.Settings.Remove(_SettingElement)
        _Section.Settings.Add(_SettingElement)
        Me.saveAppConfig()
    End Sub
    ''' <summary>
    ''' 修改值
    ''' </summary>
    ''' <param name="pSettingName">节点的名称</param>
    ''' <param name="pValue">值</param>
    Public Sub setApplicationSettingValue(ByVal pSettingName As String, ByVal pValue As Specialized.StringCollection)
        If _Config.SectionGroups("applicationSettings") Is Nothing Then
            Throw New ConfigurationErrorsException("配置文件缺少applicationSettings块")
        End If
        Dim _SectionGroup As ConfigurationSectionGroup = _Config.GetSectionGroup("applicationSettings")
        Dim _Section As ClientSettingsSection = _SectionGroup.Sections.Get(_AppConfigKey)
        Dim _SettingElement As SettingElement = _Section.Settings.Get(pSettingName)
        If _SettingElement Is Nothing Then
            Throw New Exception("设置值在配置文件中不存在。")
        End If

        ' Builds the XML form of a serialized string array, for example {"a","b"} becomes
        ' ArrayOfString with two string children; an empty collection gives an ArrayOfString
        ' element with no children.
        Dim xmlStringBuilder As New System.Text.StringBuilder()
        Dim xws As New Xml.XmlWriterSettings()
        ' The text goes inside the existing value element, so an XML declaration would make the
        ' inner XML invalid.
        xws.OmitXmlDeclaration = True
        Using xw As Xml.XmlWriter = Xml.XmlWriter.Create(xmlStringBuilder, xws)
            xw.WriteStartElement("ArrayOfString")
            xw.WriteAttributeString("xmlns", "xsi", Nothing, "http://www.w3.org/2001/XMLSchema-instance")
            xw.WriteAttributeString("xmlns", "xsd", Nothing, "http://www.w3.org/2001/XMLSchema")
            For Each strItem As String In pValue
                xw.WriteElementString("string", strItem)
            Next
            xw.WriteEndElement()
            ' Flush makes sure all the written elements reach the StringBuilder before it is read
            ' on the next line.
            xw.Flush()
            _SettingElement.Value.ValueXml.InnerXml = xmlStringBuilder.ToString()
            _Section.Settings.Remove(_SettingElement)
            _Section.Settings.Add(_SettingElement)
        End Using
        Me.saveAppConfig()
    End Sub

    ''' <summary>
    ''' 设置连接串
    ''' </summary>
    Public Sub saveConnectionString(ByVal key As String, ByVal connectionString As String)
        Dim connSection As ConnectionStringsSection = _Config.ConnectionStrings
        ' For example, key "Main" is stored as "PelvoTro.Report5ElementC.My.MySettings.Main".
        Dim keyword As String = _AppConfigKey & "." & key
        ' An existing entry with the same name is removed first, so Add always inserts a fresh
        ' entry.
        If connSection.ConnectionStrings(keyword) IsNot Nothing Then
            connSection.ConnectionStrings.Remove(keyword)
        End If
        ' The provider name is always stored as System.Data.SqlClient, whatever the key.
        Dim connSet As New ConnectionStringSettings(keyword, connectionString, "System.Data.SqlClient")
        connSection.ConnectionStrings.Add(connSet)
        Me.saveAppConfig()
    End Sub

    Public Function readConnectionString(ByVal key As String, ByVal defaultValue As String) As String
        Try
            ' If no connection strings are defined at all, this returns the default before any
            ' lookup.
            If _Config.ConnectionStrings.ConnectionStrings.Count = 0 Then
                Return defaultValue
            End If
            Dim connSection As ConnectionStringsSection = _Config.ConnectionStrings
            Dim keyword As String = _AppConfigKey & "." & key
            If connSection.ConnectionStrings(keyword) Is Nothing Then
                Return defaultValue
            End If
            Return connSection.ConnectionStrings(keyword).ConnectionString
        Catch ex As Exception
            MsgBox("无法读取属性值" & key)
            Return defaultValue
        End Try
    End Function

End Class
