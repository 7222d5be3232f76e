Imports JALRERA.Common.Interfaces

''' <summary>
''' We call this ServiceManager because ApplicationFacade alone would result to generall.
''' This class acts like a named registry in which you can choose to register services instead of setting public fields in the ApplicationFacade or X.
''' This way at critical junction you can choose to have singleton access to the service. So any time you change the 
''' </summary>
''' <remarks>So in the view you have to explicitly call ServiceAccess.Instance.GetService(Of X) which may be irritating to the reader since we are not using a servicelocator. 
''' But we try to keep ApplicationFacade clutter free.
''' </remarks>
Public Class ServiceManager

    ''' <summary>
    ''' Plain shared holders without locking. Each service is Nothing until startup code assigns
    ''' it, and a later assignment replaces it for every caller, so readers must handle Nothing.
    ''' </summary>
    Private Shared m_ILicencseService As ILicenseService
    Private Shared m_IPropertyValidatorUIService As IPropertyValidatorUIService
    Private Shared m_IMainFormService As IMainFormService

    Public Shared Property LicenseService() As ILicenseService
        Get
            Return m_ILicencseService
        End Get
        Set(ByVal value As ILicenseService)
            m_ILicencseService = value
        End Set
    End Property

    Public Shared Property PropertyValidatorUIService() As IPropertyValidatorUIService
        Get
            Return m_IPropertyValidatorUIService
        End Get
        Set(ByVal value As IPropertyValidatorUIService)
            m_IPropertyValidatorUIService = value
        End Set
    End Property

    Public Shared Property MainFormService() As IMainFormService
        Get
            Return m_IMainFormService
        End Get
        Set(ByVal value As IMainFormService)
            m_IMainFormService = value
        End Set
    End Property
End Class
