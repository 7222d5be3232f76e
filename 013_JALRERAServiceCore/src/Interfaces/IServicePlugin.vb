Imports System.Collections.Generic

Namespace Interfaces
    ''' <summary>
    ''' Configuration is exposed as a list of category names plus a default indexer that returns
    ''' each category's ConfigEntry list.
    ''' </summary>
    Public Interface IServicePlugin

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
        Sub Start()
        Sub [Stop]()
        Sub Kill()

        '-----------------------------------------------------------------
        'properties
        '-----------------------------------------------------------------
        ReadOnly Property ConfigCategories() As List(Of String)
        ReadOnly Property IsAlive() As Boolean
        ''' <summary>
        ''' As the default member, it lets callers write plugin(category) for any name taken from
        ''' ConfigCategories.
        ''' </summary>
        Default ReadOnly Property Item(ByVal category As String) As List(Of ConfigEntry)
    End Interface
End Namespace
