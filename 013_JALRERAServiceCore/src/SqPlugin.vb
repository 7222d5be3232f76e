Imports System.Runtime.Serialization
Imports JALRERA.Service.Core.Interfaces
''' <summary>
''' Data contract returned by the REST API: a flat snapshot of one plugin, its configuration
''' categories, and the current value of each setting.
''' </summary>
<DataContract()>
Public Class SqsPlugin
    <DataMember()>
    Public Name As String
    <DataMember()>
    Public Status As String = "undefined"
    <DataMember()>
    Public Description As String
    <DataMember()>
    Public Version As String

    <DataMember()>
    Public PluginPath As String

    <DataMember()>
    Public SettingsCategories As String()

    <DataMember()>
    Public SettingValues As SqsSettingValue()

    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Copies the plugin metadata, then for each category and entry looks up the stored value in
    ''' Settings.m_sqSettings by category and entry name. Any exception from that lookup is
    ''' swallowed, leaving Value as Nothing.
    ''' </summary>
    Public Sub New(p As PluginManager.RemoteServicePlugin)
        Name = p.Plugin.Name
        ' State.ToString gives the enum member name, for example "Running".
        Status = p.Plugin.State.ToString
        Description = p.Plugin.Description
        Version = p.Plugin.Version
        PluginPath = p.Filename

        SettingsCategories = p.Plugin.ConfigCategories.ToArray
        Dim AllValues As New List(Of SqsSettingValue)
        For Each c In SettingsCategories
            For Each e In p.Plugin(c)
                Dim v As New SqsSettingValue
                v.Category = c
                v.Name = e.Name
                v.Description = e.Description
                Try
                    v.Value = Settings.m_sqSettings(c)(v.Name)
                Catch
                End Try
                AllValues.Add(v)
            Next
            ' Reassigned after each category from the growing list, so it ends up holding every
            ' category's values. With no categories, SettingValues stays Nothing.
            SettingValues = AllValues.ToArray
        Next
    End Sub
End Class

<DataContract()>
Public Class SqsSettingValue
    <DataMember>
    Public Name As String
    <DataMember>
    Public Category As String
    <DataMember>
    Public Description As String
    <DataMember>
    Public Value As String
End Class
