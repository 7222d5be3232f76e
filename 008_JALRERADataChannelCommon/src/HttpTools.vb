Imports System.Net

Partial Public Class HttpTools
  ''' <summary>
  ''' A web request for url that keeps its cookies in cc.
  ''' </summary>
  Public Shared Function CreateWebRequest(ByVal url As String, ByVal cc As CookieContainer) As HttpWebRequest
    Dim req As HttpWebRequest = CType(WebRequest.Create(url), HttpWebRequest)
    req.CookieContainer = cc
    Return req
  End Function
End Class
