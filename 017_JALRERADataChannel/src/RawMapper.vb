Imports System.ServiceModel.Channels

''' <summary>
''' Hands every request body to the web service as a raw stream, whatever its content type.
''' </summary>
Public Class RawMapper
    Inherits WebContentTypeMapper

    Public Overrides Function GetMessageFormatForContentType(contentType As String) As WebContentFormat
        Return WebContentFormat.Raw
    End Function
End Class
