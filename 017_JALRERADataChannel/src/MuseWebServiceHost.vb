' Web service host whose Init borrows an add-on from the data-channel host, asks it through
' GlobalInit for background workers, initializes each worker with the host and registers it there,
' then releases the add-on. If no add-on can be obtained, it raises ForceSqdcRestart on the host.
Imports JALRERA.DataChannel.Common

Public Class MuseWebServiceHost
    Inherits System.ServiceModel.Web.WebServiceHost
    Implements ISqDataChannelWebserviceHost

    Private m_host As ISqDataChannelHost

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(serviceType As Type, ParamArray baseAddresses As System.Uri())
        MyBase.New(serviceType, baseAddresses)
    End Sub

    Public Sub Init(ByVal host As ISqDataChannelHost) Implements ISqDataChannelWebserviceHost.Init
        Dim addOn As ISQDataChannelAddOn = Nothing

        Try
            m_host = host
            addOn = host.AddOn()
            If Not addOn Is Nothing Then
                addOn.IsFree = False

                Dim workers As List(Of ISQDataChannelBackgroundWorker) = Nothing
                ' Workers are only registered when GlobalInit returns True; errors are logged, and
                ' the add-on is still released in Finally.
                If addOn.GlobalInit(workers) = True Then
                    For Each worker As ISQDataChannelBackgroundWorker In workers
                        worker.Init(host)
                        m_host.RegisterBackgroundWorker(worker)
                    Next
                End If

            Else
                m_host.NotifyEvent("ForceSqdcRestart", Nothing)
            End If
        Catch ex As Exception
            JALRERA.Common.Log.[Error](ex, JALRERA.Common.LogHelpers.CurrentMethodInfo(1), "")
        Finally
            If Not addOn Is Nothing Then
                m_host.ReleaseAddon(addOn)
            End If
        End Try
    End Sub
End Class
