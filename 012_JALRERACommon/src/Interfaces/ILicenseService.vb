' Contract for checking whether a license exists and getting its text.
Namespace Interfaces
  Public Interface ILicenseService
    Function ExistsLicense(lic As Object) As Boolean
    Function LicenseText(lic As Object) As String
  End Interface
End Namespace
