Imports System.ComponentModel
Imports System.Reflection
Imports System.Resources

''' Durchsucht alle geladenen Assmeblies nach solchen mit den Ressourcen "*.${Language}.resx" und
''' trägt diese in eine einzige Resource "${Language}.resx" zusammen.
''' Wenn "*.${Language}.resx" nicht gefunden, werden alle "*.de-CH.resx" dazugezählt.
''' Weist darauf hin wenn bei der Patchgenerierung von den Sprachressourcen Resourcen geupdatet werden müssen ("*.pa.resx").
''' Erstellt einen Report über alle *.de-CH.resx, damit herausgefunden werden kann welche noch übersetzt werden müssen.
Public Class TM

  ''' <summary>
  ''' Keys are stored lower-case and wrapped as "${...}", so every lookup must normalise the same
  ''' way.
  ''' </summary>
  Protected Shared m_textMap As New Dictionary(Of String, String) ' contains all texts
  ' Folgende properties können als platzhalter in einem Text platziert werden und werden
  ' diese zur Laufzeit automatisch zum betreffenden Wert ersetzt:
  '  ${ExtendedUser}: the logged in user ext.

  ''' <summary>
  ''' Return the translated Text. If it is not in the Map, then return the original text.
  ''' </summary>
  ''' <param name="key"></param>
  ''' <param name="defaultValue"></param>
  ''' <returns></returns>
  Public Shared ReadOnly Property Text(key As String, Optional defaultValue As String = Nothing) As String
    Get
      ' Nothing and "" are returned unchanged, with no lookup and no default.
      If String.IsNullOrEmpty(key) Then Return key

      Dim originalText As String = key
      Dim translatedText As String = Nothing
      ' The whole key is one placeholder. The lookup ignores case, so "${Global.Yes}" finds
      ' "${global.yes}".
      If key.StartsWith("${") AndAlso key.EndsWith("}") Then
        key = key.ToLower()
        If (m_textMap.ContainsKey(key)) Then
          translatedText = m_textMap(key)
        End If
      Else
        ' Embedded placeholders are resolved one after another. A replacement may itself contain
        ' placeholders, which later passes then resolve. Example: "Hi ${Name}" with "${name}"
        ' mapped to "Max" gives "Hi Max". defaultValue is never used on this path.
        If key.IndexOf("${") > -1 Then
          While key.IndexOf("${") > -1
            Dim iIndexBegin As Int32 = key.IndexOf("${")
            Dim iIndexEnd As Int32 = key.IndexOf("}", iIndexBegin)
            If iIndexBegin < iIndexEnd Then
              Dim sStringToReplace As String = key.Substring(iIndexBegin, (iIndexEnd - iIndexBegin) + 1)
              Dim sReplacement As String = Text(sStringToReplace)
              If sReplacement <> sStringToReplace Then
                key = key.Replace(sStringToReplace, sReplacement)
              Else
                ' The first placeholder without an entry ends the loop, so placeholders after it
                ' stay untranslated.
                Return key 'wenn sich der Text nicht mehr aufteilt, haben wir den nächstmöglichen Stand erreicht. Dann fertig.
              End If
            Else
              Return key
            End If
          End While
          Return key
        Else
          ' A plain key such as "Global.Yes" is looked up as "${global.yes}".
          key = "${" & key & "}"
          key = key.ToLower()
          If (m_textMap.ContainsKey(key)) Then
            translatedText = m_textMap(key)
          End If
        End If
      End If

      If (Not translatedText Is Nothing) Then
        Return translatedText
      Else
        ' An empty defaultValue counts as none. The result is then the original key, not the
        ' lower-cased one.
        If (Not String.IsNullOrEmpty(defaultValue)) Then
          Log.InfoFormat("TM: '{0}': Verwende Default-Wert:'{1}'", key, defaultValue)
          Return defaultValue
        Else
          Return originalText
        End If
      End If
    End Get
  End Property

  Public Shared Function Exists(key As String) As Boolean
    ' key must not be Nothing. Bare keys are wrapped the same way as in Text.
    If Not key.StartsWith("${") OrElse Not key.EndsWith("}") Then
      key = "${" & key & "}"
    End If
    Return m_textMap.ContainsKey(key.ToLower())
  End Function

  ''' <summary>
  ''' The first value for a key wins. Later duplicates are only logged.
  ''' </summary>
  Public Shared Sub Add(key As String, value As String)
    key = key.ToLower()
    If Not (key.StartsWith("${") AndAlso key.EndsWith("}")) Then
      key = "${" & key & "}"
    End If
    If (m_textMap.ContainsKey(key)) Then
      Log.WarnFormat("TM: Text '{0}' existiert bereits mit diesem Wert: '{1}'", key, Text(key))
      Return
    End If
    If key.StartsWith("${") AndAlso key.EndsWith("}") Then
      m_textMap(key.ToLower()) = value
    Else
      m_textMap("${" & key.ToLower() & "}") = value
    End If
  End Sub

  Public Shared Sub AddTextFile(filename As String)
  End Sub

  ''' Erweitert die Textliste um alle Strings in der angegebenen Ressource.
  ''' Public, damit Ressourcen auch für Themes ausserhalb des Mainframeworks erweitert werden können.
  Public Shared Sub ReadStringResources(a As [Assembly], resName As String)
    ' With no type given, resName must be the full manifest resource name. A missing resource is
    ' only logged.
    Using resStream As System.IO.Stream = a.GetManifestResourceStream(Nothing, resName)
      If (Not (System.Object.ReferenceEquals(resStream, Nothing))) Then
        Using reader As New ResourceReader(resStream)
          For Each entry As DictionaryEntry In reader
            ' Each value is stored as its ToString text, so non-string resources end up as text
            ' too.
            Add(entry.Key, entry.Value.ToString())
          Next
        End Using
      Else
        Log.WarnFormat("ReadStringResources: Ressource '{0}' not found", resName)
      End If
    End Using

  End Sub

  ''' <summary>
  ''' Only texts that start with "${" are translated. Plain text stays as it is.
  ''' </summary>
  Public Shared Sub TryToTranslate(ByRef text As String)
    If String.IsNullOrEmpty(text) OrElse Not text.StartsWith("${") Then Exit Sub
    text = TM.Text(text)
  End Sub

  Public Shared Function tr(text As String, Optional sKey As String = "", Optional sPlatzhalterwerte As String = "") As String
    Dim sText As String = text
    TryToTranslate(sText)

    ' Translation runs before substitution, so the markers %1, %2 … must appear in the
    ' translated text. Values come in one string separated by "|".
    For i As Int32 = 1 To FuncGlobConvert.MPCnt(sPlatzhalterwerte, "|", CompareMethod.Binary)
      sText = Replace(sText, "%" & i, FuncGlobConvert.MP(sPlatzhalterwerte, "|", i, CompareMethod.Binary))
    Next

    Return sText
  End Function
End Class

''' <summary>
''' YesNoTypeConverter class
''' </summary>
Public Class YesNoTypeConverter
  Inherits TypeConverter

  '
  ' Public methods
  '
  Public Overrides Function CanConvertFrom(context As ITypeDescriptorContext, sourceType As Type) As Boolean
    If sourceType Is GetType(String) Then
      Return True
    End If
    Return MyBase.CanConvertFrom(context, sourceType)
  End Function

  Public Overrides Function CanConvertTo(context As ITypeDescriptorContext, destinationType As Type) As Boolean
    If destinationType Is GetType(String) Then
      Return True
    End If
    Return MyBase.CanConvertTo(context, destinationType)
  End Function

  Public Overrides Function ConvertFrom(context As ITypeDescriptorContext, culture As System.Globalization.CultureInfo, value As Object) As Object
    If TypeOf value Is String Then
      ' Input is matched case-insensitively against the translated yes/no words. Any other
      ' string throws.
      If (CStr(value).ToLower) = m_yesl Then
        Return True
      ElseIf (CStr(value).ToLower) = m_nol Then
        Return False
      Else
        Throw New Exception(TM.Text("Global.OnlyYesOrNoAllowed"))
      End If
    End If

    Return MyBase.ConvertFrom(context, culture, value)
  End Function
  ''' <summary>
  ''' These are read once, when the type is first used. If texts are loaded later, the key itself
  ''' is kept, e.g. "Global.Yes".
  ''' </summary>
  Private Shared m_yes As String = TM.Text("Global.Yes")  ' German: "Ja"
  Private Shared m_no As String = TM.Text("Global.No")   ' German: "Nein"
  ''' <summary>
  ''' Must stay declared after m_yes and m_no, because shared fields are initialised in
  ''' declaration order.
  ''' </summary>
  Private Shared m_yesl As String = m_yes.ToLower
  Private Shared m_nol As String = m_no.ToLower

  Public Overrides Function ConvertTo(context As ITypeDescriptorContext, culture As System.Globalization.CultureInfo, value As Object, destinationType As Type) As Object
    If destinationType Is GetType(String) Then
      ' Nothing and "" are both shown as no.
      If value Is Nothing Then
        Return m_no
      ElseIf TypeOf value Is String AndAlso value = "" Then
        Return m_no
      End If
      ' CBool throws InvalidCastException for values it cannot convert.
      Return IIf(CBool(value), m_yes, m_no)
    End If

    Return MyBase.ConvertTo(context, culture, value, destinationType)
  End Function

  Public Overrides Function GetStandardValuesSupported(context As ITypeDescriptorContext) As Boolean
    Return True
  End Function

  Public Overrides Function GetStandardValues(context As ITypeDescriptorContext) As StandardValuesCollection
    Dim values() As Boolean = {True, False}
    ' The grid lists the booleans and shows them through ConvertTo as the yes/no texts.
    Return New StandardValuesCollection(values)
  End Function
End Class
