Imports System.IO
Imports JALRERA.DataChannel.Common

''' <summary>
''' Web service of a BRIRIRA host: the message goes to the host's add-on and its answer comes back.
''' </summary>
Public Class WebServiceBRIRIRA
    Implements ISQDataWebService

    Public Function Message(data As Stream) As Stream Implements ISQDataWebService.Message
        Return WebServiceMessage.Answer(data)
    End Function
End Class
