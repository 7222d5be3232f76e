Imports System.ComponentModel

''' <summary>
''' RunInstaller(True) lets installutil find and run this installer.
''' </summary>
<RunInstaller(True)>
Public Class ProjectInstaller
    Inherits System.Configuration.Install.Installer

    ''' <summary>
    ''' InitializeComponent must run here so that both service installers are in Installers before
    ''' installutil uses this class.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

    End Sub

    'Installer überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This sits in Finally so the base installer is disposed even if disposing components
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Wird vom Komponenten-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.m_ServiceProcessInstaller = New System.ServiceProcess.ServiceProcessInstaller()
        Me.m_ServiceInstaller = New System.ServiceProcess.ServiceInstaller()
        '
        'm_ServiceProcessInstaller
        '
        Me.m_ServiceProcessInstaller.Password = Nothing
        Me.m_ServiceProcessInstaller.Username = Nothing
        '
        'm_ServiceInstaller
        '

        Me.m_ServiceInstaller.Description = "Obbetor MUSE Background Service"
        Me.m_ServiceInstaller.DisplayName = "sqService"
        Me.m_ServiceInstaller.ServiceName = "sqService"
        '
        'ProjectInstaller
        '
        Me.Installers.AddRange(New System.Configuration.Install.Installer() {Me.m_ServiceProcessInstaller, Me.m_ServiceInstaller})

    End Sub

    ''' <summary>
    ''' InitializeComponent leaves Username and Password as Nothing, so no account credentials are
    ''' fixed here.
    ''' </summary>
    Friend WithEvents m_ServiceProcessInstaller As System.ServiceProcess.ServiceProcessInstaller
    ''' <summary>
    ''' This registers the service under the name sqService, which is also its display name.
    ''' </summary>
    Friend WithEvents m_ServiceInstaller As System.ServiceProcess.ServiceInstaller

End Class
