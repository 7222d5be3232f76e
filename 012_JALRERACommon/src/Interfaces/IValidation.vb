
Namespace Interfaces

  ''' <summary>
  ''' Returns True when the property is invalid and then fills errorText. errorText is passed ByRef,
  ''' so a caller reads it only after a True result.
  ''' </summary>
  Public Interface IPropertyValidator
    ''' <summary>
    ''' Model muss das Interface IValidationModel implementieren.
    ''' </summary>
    ''' <param name="o">The Model</param>
    ''' <param name="propName">Name of Model-Property</param>
    ''' <param name="errorText">ErrorText</param>
    ''' <returns>true, if Error</returns>
    Function HasError(o As Object, propName As String, ByRef errorText As String) As Boolean
  End Interface

  ''' <summary>
  ''' Holds the registered validators for the UI. Its own HasError answers for a model and property
  ''' name in the same way as a single validator, returning True on error.
  ''' </summary>
  Public Interface IPropertyValidatorUIService
    ''' <summary>
    ''' Eine Validator-Instanz registrieren, die für ein Model zuständig ist.<br/>
    ''' Dieser Validator ist dann zuständig um die Validierung-Propertys innerhalb dieses Models einigermaßen kurzgehalten zu implementieren.<br/>
    ''' - Zielsetzung V5 (derzeit nicht implementiert):<br/>
    '''  Validatoren können sich auch selbstständig registrieren und sind dann als NaturalType zuständig für alle Properties seiner Klasse und definieren dann keinen Namespace.
    ''' </summary>
    ''' <remarks>IValidator.v stellt eine Extension-Method zu Verfügung die den Validator bei dieser UI-Service-Funktion registriert. Wird das Model vom Control Propertygrid angezeigt so dient der Validator zur Überprüfung der Property-Werte.</remarks>
    Sub AddValidator(v As IPropertyValidator)
    ''' <summary>
    ''' Counterpart to AddValidator. Pass the same instance that was registered.
    ''' </summary>
    Sub RemoveValidator(v As IPropertyValidator)

    ''' <param name="o">Model</param>
    ''' <param name="propName">Model.PropertyName</param>
    ''' <param name="errorText">Error-Text returns if <c>true</c></param>
    ''' <returns>false, wenn kein Fehler beim Verarbeiten von propName, sonst true</returns>
    ''' <history>
    ''' 31.10.06 Defaultwert für Property-Validator
    '''                first implemented.
    ''' </history>
    Function HasError(o As Object, propName As String, ByRef errorText As String) As Boolean

  End Interface
End Namespace
