' Shared helpers that uppercase, transliterate or truncate strings.
Option Strict On
Option Explicit On

Public Class StringUtil

  Public Shared Function ConvertToArtBezNormCode(ByVal value As String) As String
    Return Left(UCase(value), 20)
  End Function

  Public Shared Function ConvertToArtBezSearchCode(ByVal value As String) As String
    ' Example: 'Müller str' becomes 'MUELLERSTR'. Umlauts are replaced after uppercasing, so only
    ' the capital forms need handling.
    Return Replace(Replace(Replace(Replace(Replace(UCase(value), "Ä", "AE"), "Ö", "OE"), "Ü", "UE"), "ß", "SS"), " ", Nothing)
  End Function

  Public Shared Function Max(sString As String, nLen As Integer) As String
    If (sString Is Nothing) Then
      Return Nothing
    End If
    ' Nothing passes through unchanged; nLen must not be negative.
    If (sString.Length > nLen) Then
      Return sString.Substring(0, nLen)
    Else
      Return sString
    End If
  End Function

End Class
