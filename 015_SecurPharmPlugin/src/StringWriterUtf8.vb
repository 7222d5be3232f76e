' A StringWriter whose Encoding property reports UTF-8 instead of StringWriter's default UTF-16;
' the text itself is still kept in memory as a .NET string.
Imports System.IO
Imports System.Text


Public Class StringWriterUtf8 : Inherits StringWriter
    Public Overrides ReadOnly Property Encoding As System.Text.Encoding
        Get
            Return System.Text.Encoding.UTF8
        End Get
    End Property
End Class
