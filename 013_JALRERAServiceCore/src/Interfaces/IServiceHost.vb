Namespace Interfaces
    Public Interface IServiceHost

        ReadOnly Property SettingsFile() As String
        ''' <summary>
        ''' Writable stop and pause flags, beside the read-only settings file and log.
        ''' </summary>
        Property StopServiceRequested() As Boolean
        Property PauseServiceRequested() As Boolean
        ReadOnly Property ILogImpl() As JALRERA.Common.Interfaces.ILog
    End Interface
End Namespace
