''' <summary>
''' Keeps the user-scoped settings in the userSettings section of the user.config that
''' ConfigurationManager.OpenExeConfiguration(PerUserRoamingAndLocal) names, one section for each
''' settings group. On .NET Framework that is the file its own provider uses; under Mono it is not.
''' </summary>
Public Class UserConfigSettingsProvider
    Inherits SettingsProvider
    Implements IApplicationSettingsProvider

    Public Overrides Property ApplicationName As String = "PrintQueueManager"

    Public Overrides Sub Initialize(ByVal name As String, ByVal config As Collections.Specialized.NameValueCollection)
        MyBase.Initialize(If(name, ApplicationName), config)
    End Sub

    Public Overrides Function GetPropertyValues(ByVal context As SettingsContext, ByVal properties As SettingsPropertyCollection) As SettingsPropertyValueCollection
        Dim section = UserSection(ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.PerUserRoamingAndLocal), context)
        Dim values As New SettingsPropertyValueCollection()
        For Each setting As SettingsProperty In properties
            Dim value As New SettingsPropertyValue(setting)
            Dim stored = section.Settings.Get(setting.Name)
            ' With no stored value the setting's default stands.
            If stored IsNot Nothing Then value.SerializedValue = stored.Value.ValueXml.InnerText
            values.Add(value)
        Next
        Return values
    End Function

    Public Overrides Sub SetPropertyValues(ByVal context As SettingsContext, ByVal values As SettingsPropertyValueCollection)
        Dim config = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.PerUserRoamingAndLocal)
        Dim section = UserSection(config, context)
        ' Only what was set is written; a setting never set keeps its default.
        For Each value As SettingsPropertyValue In values.Cast(Of SettingsPropertyValue).Where(Function(v) v.IsDirty)
            Dim stored = section.Settings.Get(value.Name)
            If stored Is Nothing Then
                stored = New SettingElement(value.Name, SettingsSerializeAs.String)
                section.Settings.Add(stored)
            End If
            stored.Value.ValueXml = New Xml.XmlDocument().CreateElement("value")
            ' An empty value stays an empty element: Mono writes an empty text as a line break.
            If CStr(value.SerializedValue) <> "" Then stored.Value.ValueXml.InnerText = CStr(value.SerializedValue)
        Next
        ' Mono's Save does not make the file's folder.
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(config.FilePath))
        config.Save()
    End Sub

    ' Without the file every setting has its default.
    Public Sub Reset(ByVal context As SettingsContext) Implements IApplicationSettingsProvider.Reset
        Dim file = ConfigurationManager.OpenExeConfiguration(ConfigurationUserLevel.PerUserRoamingAndLocal).FilePath
        If IO.File.Exists(file) Then IO.File.Delete(file)
    End Sub

    ' No earlier version's settings are kept.
    Public Function GetPreviousVersion(ByVal context As SettingsContext, ByVal [property] As SettingsProperty) As SettingsPropertyValue Implements IApplicationSettingsProvider.GetPreviousVersion
        Return Nothing
    End Function

    Public Sub Upgrade(ByVal context As SettingsContext, ByVal properties As SettingsPropertyCollection) Implements IApplicationSettingsProvider.Upgrade
    End Sub

    ' The group's section, declared in the file where it is not yet.
    Private Function UserSection(ByVal config As Configuration, ByVal context As SettingsContext) As ClientSettingsSection
        Dim group = config.GetSectionGroup("userSettings")
        If group Is Nothing Then
            group = New UserSettingsGroup()
            config.SectionGroups.Add("userSettings", group)
        End If
        Dim section = CType(group.Sections.Get(CStr(context("GroupName"))), ClientSettingsSection)
        If section Is Nothing Then
            section = New ClientSettingsSection()
            section.SectionInformation.AllowExeDefinition = ConfigurationAllowExeDefinition.MachineToLocalUser
            group.Sections.Add(CStr(context("GroupName")), section)
        End If
        Return section
    End Function
End Class
