Imports JALRERA.Service.Core.Interfaces

''' <summary>
''' Hands an IPbServicePlugin to the PluginManager as an IServicePlugin. Its settings are
''' listed under the plugin's name.
''' </summary>
Public Class PbPluginShim
    Inherits MarshalByRefObject
    Implements IServicePlugin

    ''' <summary>
    ''' Every member forwards to this plugin, and the shim keeps no other state.
    ''' </summary>
    Private ReadOnly m_plugin As IPbServicePlugin

    Public Sub New(plugin As IPbServicePlugin)
        m_plugin = plugin
    End Sub

    ''' <summary>
    ''' An unlimited lease, as in BasePlugin, keeps the shim reachable from the other application
    ''' domain.
    ''' </summary>
    Public Overrides Function InitializeLifetimeService() As Object
        Return Nothing
    End Function

    Public ReadOnly Property Name As String Implements IServicePlugin.Name
        Get
            Return m_plugin.Name
        End Get
    End Property

    Public ReadOnly Property Description As String Implements IServicePlugin.Description
        Get
            Return m_plugin.Description
        End Get
    End Property

    Public ReadOnly Property Version As String Implements IServicePlugin.Version
        Get
            Return m_plugin.Version
        End Get
    End Property

    Public Property State As ServiceState Implements IServicePlugin.State
        Get
            Return m_plugin.State
        End Get
        Set(value As ServiceState)
            m_plugin.State = value
        End Set
    End Property

    Public Sub Init(host As IServiceHost) Implements IServicePlugin.Init
        ' Init is passed straight through. Unlike BasePlugin.Init, nothing here sets up logging or
        ' settings.
        m_plugin.Init(host)
    End Sub

    Public Sub Start() Implements IServicePlugin.Start
        m_plugin.Start()
    End Sub

    Public Sub [Stop]() Implements IServicePlugin.Stop
        m_plugin.Stop()
    End Sub

    Public Sub Kill() Implements IServicePlugin.Kill
        m_plugin.Kill()
    End Sub

    ''' <summary>
    ''' The plugin's settings appear as one category named after the plugin, however many categories
    ''' it reports. When the count is 0, there are none.
    ''' </summary>
    Public ReadOnly Property ConfigCategories As List(Of String) Implements IServicePlugin.ConfigCategories
        Get
            Dim l As New List(Of String)
            If m_plugin.ConfigCategoryCount > 0 Then l.Add(m_plugin.Name)
            Return l
        End Get
    End Property

    Default Public ReadOnly Property Item(category As String) As List(Of ConfigEntry) Implements IServicePlugin.Item
        Get
            Dim l As New List(Of ConfigEntry)
            ' A new list is built on each call by reading ConfigValue at each index below
            ' ConfigValueCount, so a count of 3 reads entries 0, 1 and 2. The category is passed
            ' on as given, normally the plugin's name from ConfigCategories.
            For i = 0 To m_plugin.ConfigValueCount(category) - 1
                l.Add(m_plugin.ConfigValue(category, i))
            Next
            Return l
        End Get
    End Property

    Public ReadOnly Property IsAlive As Boolean Implements IServicePlugin.IsAlive
        Get
            Return m_plugin.IsAlive
        End Get
    End Property
End Class
