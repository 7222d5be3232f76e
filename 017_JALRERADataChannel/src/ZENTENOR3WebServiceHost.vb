Imports JALRERA.DataChannel.Common

Public Class ZENTENOR3WebServiceHost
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
            addOn = CType(host.AddOn(), ISQDataChannelAddOn)
            If Not addOn Is Nothing Then
                addOn.IsFree = False

                Dim workers As List(Of ISQDataChannelBackgroundWorker) = Nothing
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
