Namespace Interfaces
    ''' <summary>
    ''' Same lifecycle and state members as IServicePlugin, but configuration is read by count and
    ''' index instead of through lists.
    ''' </summary>
    Public Interface IPbServicePlugin

        '-----------------------------------------------------------------
        'properties
        '-----------------------------------------------------------------
        ReadOnly Property Name() As String
        ReadOnly Property Description() As String
        ReadOnly Property Version() As String
        Property State As ServiceState

        '-----------------------------------------------------------------
        'methods
        '-----------------------------------------------------------------
        Sub Init(ByVal host As IServiceHost)
        ''' <summary>
        ''' Init receives the host, which supplies the settings file, the stop and pause request
        ''' flags, and the log.
        ''' </summary>
        Sub Start()
        Sub [Stop]()
        Sub Kill()

        '-----------------------------------------------------------------
        'properties
        '-----------------------------------------------------------------

        ReadOnly Property ConfigCategoryCount() As Integer
        ''' <summary>
        ''' Takes a category name, while ConfigCategoryCount only gives a number; nothing here maps
        ''' an index to a category name.
        ''' </summary>
        ReadOnly Property ConfigValueCount(ByVal category As String) As Integer
        ''' <summary>
        ''' ind selects one ConfigEntry within the named category.
        ''' </summary>
        ReadOnly Property ConfigValue(ByVal category As String, ByVal ind As Integer) As ConfigEntry

        ReadOnly Property IsAlive() As Boolean
    End Interface
End Namespace
