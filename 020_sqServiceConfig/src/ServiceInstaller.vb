Namespace Global.JALRERA.Service.Core.ServiceTools

    ''' <summary>
    ''' Installs, stops and removes a Windows service through the service control manager
    ''' (advapi32). The service runs in its own process and starts automatically.
    ''' </summary>
    Public NotInheritable Class ServiceInstaller

        ''' <summary>
        ''' Service type passed to CreateService: the service runs in its own process.
        ''' </summary>
        Private Const SERVICE_WIN32_OWN_PROCESS As Integer = &H10
        ''' <summary>
        ''' Info level telling ChangeServiceConfig2 that it receives a SERVICE_DESCRIPTION.
        ''' </summary>
        Private Const SERVICE_CONFIG_DESCRIPTION As Integer = 1

        ''' <summary>
        ''' Sequential layout keeps the fields in the native order, seven 32-bit values. The enum
        ''' field must stay 4 bytes wide for the layout to hold.
        ''' </summary>
        <StructLayout(LayoutKind.Sequential)>
        Private Structure SERVICE_STATUS
            Public dwServiceType As Integer
            Public dwCurrentState As WinServiceState
            Public dwControlsAccepted As Integer
            Public dwWin32ExitCode As Integer
            Public dwServiceSpecificExitCode As Integer
            Public dwCheckPoint As Integer
            Public dwWaitHint As Integer
        End Structure

        ''' <summary>
        ''' Ansi marshaling matches ChangeServiceConfig2A, which reads the description as an ANSI
        ''' string pointer.
        ''' </summary>
        <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Ansi)>
        Private Structure SERVICE_DESCRIPTION
            Public lpDescription As String
        End Structure

        ''' <summary>
        ''' The A entry points take ANSI strings, matching CharSet.Ansi. SetLastError lets
        ''' Marshal.GetLastWin32Error report the failure code.
        ''' </summary>
        <DllImport("advapi32.dll", EntryPoint:="OpenSCManagerA", CharSet:=CharSet.Ansi, SetLastError:=True)>
        Private Shared Function OpenSCManager(machineName As String, databaseName As String, desiredAccess As ScmAccessRights) As IntPtr
        End Function

        <DllImport("advapi32.dll", EntryPoint:="OpenServiceA", CharSet:=CharSet.Ansi, SetLastError:=True)>
        Private Shared Function OpenService(hSCManager As IntPtr, serviceName As String, desiredAccess As ServiceAccessRights) As IntPtr
        End Function

        <DllImport("advapi32.dll", EntryPoint:="CreateServiceA", CharSet:=CharSet.Ansi, SetLastError:=True)>
        Private Shared Function CreateService(hSCManager As IntPtr, serviceName As String, displayName As String, desiredAccess As ServiceAccessRights,
                                              serviceType As Integer, startType As ServiceBootFlag, errorControl As ServiceError, binaryPathName As String,
                                              loadOrderGroup As String, tagId As IntPtr, dependencies As String, serviceStartName As String, password As String) As IntPtr
        End Function

        ''' <summary>
        ''' ByRef passes a pointer to the structure, as the native call expects.
        ''' </summary>
        <DllImport("advapi32.dll", EntryPoint:="ChangeServiceConfig2A", CharSet:=CharSet.Ansi, SetLastError:=True)>
        Private Shared Function ChangeServiceConfig2(hService As IntPtr, infoLevel As Integer, ByRef info As SERVICE_DESCRIPTION) As Boolean
        End Function

        <DllImport("advapi32.dll", SetLastError:=True)>
        Private Shared Function QueryServiceStatus(hService As IntPtr, ByRef serviceStatus As SERVICE_STATUS) As Boolean
        End Function

        ''' <summary>
        ''' Fills serviceStatus with the state reported after the control.
        ''' </summary>
        <DllImport("advapi32.dll", SetLastError:=True)>
        Private Shared Function ControlService(hService As IntPtr, dwControl As ServiceControl, ByRef serviceStatus As SERVICE_STATUS) As Boolean
        End Function

        <DllImport("advapi32.dll", SetLastError:=True)>
        Private Shared Function DeleteService(hService As IntPtr) As Boolean
        End Function

        <DllImport("advapi32.dll", SetLastError:=True)>
        Private Shared Function CloseServiceHandle(hSCObject As IntPtr) As Boolean
        End Function

        ''' <summary>
        ''' Only shared members exist, so no instances are created.
        ''' </summary>
        Private Sub New()
        End Sub

        Public Shared Function ServiceIsInstalled(serviceName As String) As Boolean
            ' Connect is enough to open a service handle for a status query.
            Dim scm = OpenManager(ScmAccessRights.Connect)
            Try
                Dim service = OpenService(scm, serviceName, ServiceAccessRights.QueryStatus)
                ' Any failure to open the service counts as not installed, including errors other
                ' than a missing service.
                If service = IntPtr.Zero Then Return False
                CloseServiceHandle(service)
                Return True
            Finally
                ' The manager handle is closed here even after the early Return.
                CloseServiceHandle(scm)
            End Try
        End Function

        ''' <summary>
        ''' A user of Nothing runs the service as LocalSystem.
        ''' </summary>
        Public Shared Sub InstallService(serviceName As String, displayName As String, description As String, fileName As String, user As String, password As String)
            ' Creating a service needs full access to the service manager. A refusal throws in
            ' OpenManager before anything is created.
            Dim scm = OpenManager(ScmAccessRights.AllAccess)
            Try
                Dim service = CreateService(scm, serviceName, displayName, ServiceAccessRights.AllAccess, SERVICE_WIN32_OWN_PROCESS,
                                            ServiceBootFlag.AutoStart, ServiceError.Normal, fileName, Nothing, IntPtr.Zero, Nothing, user, password)
                If service = IntPtr.Zero Then
                    ' GetLastWin32Error is read right after the failed call, before other API
                    ' calls can overwrite it.
                    Throw New ApplicationException(String.Format("Der Dienst '{0}' konnte nicht installiert werden (Fehler {1}).", serviceName, Marshal.GetLastWin32Error()))
                End If
                Try
                    ' The description is optional. The result of ChangeServiceConfig2 is not
                    ' checked, so a failure there still leaves the service installed.
                    If Not String.IsNullOrEmpty(description) Then
                        Dim info As New SERVICE_DESCRIPTION With {.lpDescription = description}
                        ChangeServiceConfig2(service, SERVICE_CONFIG_DESCRIPTION, info)
                    End If
                Finally
                    CloseServiceHandle(service)
                End Try
            Finally
                CloseServiceHandle(scm)
            End Try
        End Sub

        ''' <summary>
        ''' Stops the service if it runs, then deletes it.
        ''' </summary>
        Public Shared Sub Uninstall(serviceName As String)
            Dim scm = OpenManager(ScmAccessRights.AllAccess)
            Try
                Dim service = OpenService(scm, serviceName, ServiceAccessRights.AllAccess)
                If service = IntPtr.Zero Then
                    Throw New ApplicationException(String.Format("Der Dienst '{0}' ist nicht installiert.", serviceName))
                End If
                Try
                    ' Stops and waits before deleting. If the stop does not finish within the wait
                    ' time, StopService throws and DeleteService is not called.
                    StopService(service)
                    If Not DeleteService(service) Then
                        Throw New ApplicationException(String.Format("Der Dienst '{0}' konnte nicht deinstalliert werden (Fehler {1}).", serviceName, Marshal.GetLastWin32Error()))
                    End If
                Finally
                    CloseServiceHandle(service)
                End Try
            Finally
                CloseServiceHandle(scm)
            End Try
        End Sub

        ''' <summary>
        ''' Stops the service and waits until it has stopped; a service that doesn't run is left alone.
        ''' </summary>
        Public Shared Sub StopService(serviceName As String)
            Dim scm = OpenManager(ScmAccessRights.Connect)
            Try
                ' Requests only the rights that the query and the stop control need.
                Dim service = OpenService(scm, serviceName, ServiceAccessRights.QueryStatus Or ServiceAccessRights.Stop)
                If service = IntPtr.Zero Then
                    Throw New ApplicationException(String.Format("Der Dienst '{0}' ist nicht installiert.", serviceName))
                End If
                Try
                    StopService(service)
                Finally
                    CloseServiceHandle(service)
                End Try
            Finally
                CloseServiceHandle(scm)
            End Try
        End Sub

        Private Shared Sub StopService(service As IntPtr)
            Dim status As New SERVICE_STATUS
            ' When the status can't be read, or the service is already stopped, it returns without
            ' sending a stop.
            If Not QueryServiceStatus(service, status) OrElse status.dwCurrentState = WinServiceState.Stopped Then Return
            ' The result is not checked. The polling below decides whether the stop succeeded.
            ControlService(service, ServiceControl.Stop, status)
            ' Up to 30 s for the service to report Stopped.
            Dim until = DateTime.Now.AddSeconds(30)
            ' Polls every 250 ms, so at most about 120 times in 30 s. The loop also ends when a
            ' query fails, leaving the last state read in status.
            Do While QueryServiceStatus(service, status) AndAlso status.dwCurrentState <> WinServiceState.Stopped AndAlso DateTime.Now < until
                Threading.Thread.Sleep(250)
            Loop
            ' Throws when the last known state isn't Stopped, whether time ran out or a query
            ' failed.
            If status.dwCurrentState <> WinServiceState.Stopped Then
                Throw New ApplicationException("Der Dienst konnte nicht beendet werden.")
            End If
        End Sub

        Private Shared Function OpenManager(rights As ScmAccessRights) As IntPtr
            ' Nothing for machine and database opens the local machine's active service database.
            Dim scm = OpenSCManager(Nothing, Nothing, rights)
            If scm = IntPtr.Zero Then
                Throw New ApplicationException(String.Format("Der Dienst-Manager konnte nicht geöffnet werden (Fehler {0}).", Marshal.GetLastWin32Error()))
            End If
            Return scm
        End Function
    End Class
End Namespace
