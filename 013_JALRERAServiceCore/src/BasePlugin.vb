Imports JALRERA.Service.Core.Interfaces

''' <summary>
''' Base of the service's plugins: name, description, state and the declared settings; it runs
''' in the plugin's application domain and logs through the host.
''' </summary>
Public MustInherit Class BasePlugin
    Inherits MarshalByRefObject
    Implements IServicePlugin

    Protected m_name As String = ""
    Protected m_description As String = ""
    Protected m_state As ServiceState = ServiceState.Undefined
    Protected m_host As IServiceHost
    ''' <summary>
    ''' Holds the declared settings per category, as returned by ConfigCategories and Item. These
    ''' are separate from the values kept by Settings.
    ''' </summary>
    Private ReadOnly m_config As New Dictionary(Of String, List(Of ConfigEntry))

    ''' <summary>
    ''' Returning Nothing gives the remoting object an unlimited lease, so the host can keep calling
    ''' it across the domain boundary however long it stays idle.
    ''' </summary>
    Public Overrides Function InitializeLifetimeService() As Object
        Return Nothing
    End Function

    ''' <summary>
    ''' Adds the entry to its category, replacing one of the same name.
    ''' </summary>
    Protected Sub AddConfigEntry(category As String, entry As ConfigEntry)
        ' Entries are matched by exact name. Adding one again replaces the old entry and moves it
        ' to the end of the list.
        If Not m_config.ContainsKey(category) Then m_config(category) = New List(Of ConfigEntry)
        m_config(category).RemoveAll(Function(e) e.Name = entry.Name)
        m_config(category).Add(entry)
    End Sub

    Public Overridable Sub Init(host As IServiceHost) Implements IServicePlugin.Init
        ' With no host, Init does nothing and the state stays Undefined.
        If host IsNot Nothing Then
            m_host = host
            ' Logging and settings are kept per application domain, so both are set up here from
            ' the host's log implementation and settings file.
            JALRERA.Common.Log.SetLogImpl(host.ILogImpl)
            ' A file that cannot be read leaves empty settings (see Settings.ReadFromFile), and
            ' the state becomes Initialized either way.
            Settings.ReadFromFile(host.SettingsFile)
            m_state = ServiceState.Initialized
        End If
    End Sub

    ''' <summary>
    ''' Start, Stop and Kill only set the state. Overrides that skip MyBase leave State and IsAlive
    ''' unchanged.
    ''' </summary>
    Public Overridable Sub Start() Implements IServicePlugin.Start
        m_state = ServiceState.Running
    End Sub

    Public Overridable Sub [Stop]() Implements IServicePlugin.Stop
        m_state = ServiceState.Stopped
    End Sub

    Public Overridable Sub Kill() Implements IServicePlugin.Kill
        m_state = ServiceState.Killed
    End Sub

    Public ReadOnly Property Name As String Implements IServicePlugin.Name
        Get
            Return m_name
        End Get
    End Property

    Public ReadOnly Property Description As String Implements IServicePlugin.Description
        Get
            Return m_description
        End Get
    End Property

    Public ReadOnly Property Version As String Implements IServicePlugin.Version
        Get
            ' GetType returns the runtime type, so this is the version of the subclass's assembly.
            Return Me.GetType().Assembly.GetName().Version.ToString()
        End Get
    End Property

    Public Property State As ServiceState Implements IServicePlugin.State
        Get
            Return m_state
        End Get
        Set(value As ServiceState)
            m_state = value
        End Set
    End Property

    Public ReadOnly Property ConfigCategories As List(Of String) Implements IServicePlugin.ConfigCategories
        Get
            Return m_config.Keys.ToList()
        End Get
    End Property

    ''' <summary>
    ''' An unknown category gives a new empty list, so adding to that list stores nothing.
    ''' </summary>
    Default Public ReadOnly Property Item(category As String) As List(Of ConfigEntry) Implements IServicePlugin.Item
        Get
            If m_config.ContainsKey(category) Then Return m_config(category)
            Return New List(Of ConfigEntry)
        End Get
    End Property

    Public Overridable ReadOnly Property IsAlive As Boolean Implements IServicePlugin.IsAlive
        Get
            ' Only Running counts as alive. Initialized, Stopped and Killed do not.
            Return m_state = ServiceState.Running
        End Get
    End Property
End Class
