''' <summary>
''' Kinds of e-mail request, numbered from 1, so 0 matches no member.
''' </summary>
Public Enum EMailSendenTyp
  Anforderung = 1
  EilAnforderung = 2
  VAAnforderung = 3
End Enum
