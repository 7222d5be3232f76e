Imports JALRERA.Common
Imports JALRERA.DataChannel.BRIRIRA.AppDomain

''' <summary>
''' Worker that forwards an XML document to PutOciOrder on the BRIRIRA member and reports whether
''' the call completed.
''' </summary>
Public Class OciOrderWorker
    Inherits ZENTENOR3BaseWorker


    Public Sub New(Bririra As ZENTENOR3AppDomainWrapper, zentenor3addon As ZENTENOR3AddOn)
        MyBase.New(Bririra, zentenor3addon)
    End Sub

    ''' <summary>
    ''' The whole document is sent as a single string taken from InnerXml.
    ''' </summary>
    Public Overrides Function Work(xmldoc As Xml.XmlDocument) As Boolean

        Dim Success As Boolean = True

        Try
            ' The result string is only logged, never checked; Work returns False only when the
            ' call throws.
            Dim sResult As String = Me.BRIRIRA.PutOciOrder(xmldoc.InnerXml)
            Log.InfoFormat("BRIRIRA.PutOciOrder result:{0}", sResult)
        Catch ex As Exception
            ' The exception is logged and converted to a False result rather than propagating to
            ' the caller.
            Log.Error(ex, LogHelpers.CurrentMethodInfo(1), "")
            Success = False
        End Try

        Return Success

    End Function

    ''' <summary>
    ''' This override performs no cleanup and does not call MyBase.Dispose.
    ''' </summary>
    Public Overrides Sub Dispose()

    End Sub


End Class
