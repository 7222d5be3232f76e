Namespace Interfaces
  Public Interface IMainFormService
    ''' <summary>
    ''' Aktualisiert den Status der parameterabhängigen Befehle, z.B. Aktiv, Inaktiv.
    ''' </summary>
    ''' <remarks>gemäss AutoDisabled-Attributen der einzelnen Command-Properties.</remarks>
    Sub UpdateMenuState()

  End Interface
End Namespace
