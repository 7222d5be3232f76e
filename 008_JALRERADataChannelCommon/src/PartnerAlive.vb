' Tracks per partner address whether the partner answered a test HTTP POST, caching the result in
' a shared map that every access locks. IsPartnerAlive reuses the cached answer until 30 seconds
' have passed or a retest is flagged, and DoAliveTest flags one. DoHttpRequest sends a UTF-8 XML
' body by POST and reports the outcome through its error code: 0 on success, the
' WebExceptionStatus on web errors, -99 for any other exception. CertificateOverride supplies a
' TLS validation callback that accepts a certificate only when no policy errors were found.
Imports System.Net
Imports JALRERA.Common

Public Class PartnerAliveTestData
  Public LastTestTime As Date ' Last execution time
  Public DoAliveTest As Boolean ' trigger for next connection test by executing thread.
  Public Timeout As Integer = 1000000 ' Http Timeout
  Public IsAlive As Boolean ' set by the executing thread
End Class
Public Class HttpTools
  ''' <summary>
  ''' Shared by all callers; the key is the address string exactly as passed, so differently spelled
  ''' addresses get separate entries.
  ''' </summary>
  Private Shared m_AliveTestMap As Dictionary(Of String, PartnerAliveTestData) = New Dictionary(Of String, PartnerAliveTestData)
  Public Shared Function IsPartnerAlive(ByVal sAdress As String) As Boolean
    Dim td As PartnerAliveTestData
    Dim nerr As Integer
    SyncLock (m_AliveTestMap)
      td = GetAliveTestEntry(sAdress)
      ' For example, a last test at 10:00:00 checked at 10:00:31 gives 31, which is at least 30,
      ' so the partner is probed again.
      If DateDiff(DateInterval.Second, td.LastTestTime, Now) >= 30 Then
        ' being idle forces a live test
        td.DoAliveTest = True
      End If
      If td.DoAliveTest Then
        ' Here we call the addressed partner to determine if it is online
        td.LastTestTime = Now()
        ' The probe runs while the lock is held, so every other call on this class, for any
        ' address, waits for up to the 20-second timeout.
        HttpTools.DoHttpRequest(sAdress, "<IsAliveTest/>", 20, nerr)
        td.IsAlive = nerr = 0
        ' After a failure every later call probes again until one succeeds; after a success
        ' probing stops until the 30-second rule fires.
        td.DoAliveTest = Not td.IsAlive
        If Not td.IsAlive Then
          Log.WarnFormat("Verbindung zu :'{0}' fehlgeschlagen!", sAdress)
        End If
      End If
      Return td.IsAlive
    End SyncLock
  End Function
  Public Shared Sub DoAliveTest(ByVal sAdress As String)
    SyncLock (m_AliveTestMap)
      Dim td As PartnerAliveTestData = GetAliveTestEntry(sAdress)
      td.DoAliveTest = True
      ' The next IsPartnerAlive call for this address probes even within the 30-second window.
      td.IsAlive = False
    End SyncLock
  End Sub
  ''' <summary>
  ''' A new entry starts with DoAliveTest set, so the first check of an address always probes. The
  ''' lock is reentrant, so the call from inside IsPartnerAlive's lock does not block.
  ''' </summary>
  Public Shared Function GetAliveTestEntry(ByVal sAdress As String)
    SyncLock (m_AliveTestMap)
      Dim td As PartnerAliveTestData
      If Not m_AliveTestMap.ContainsKey(sAdress) Then
        td = New PartnerAliveTestData
        td.DoAliveTest = True
        m_AliveTestMap(sAdress) = td
      Else
        td = m_AliveTestMap(sAdress)
      End If
      Return td
    End SyncLock
  End Function
  ''' <summary>
  ''' The timeout is in seconds and becomes milliseconds, e.g. 20 gives 20000. On any failure the
  ''' result is an empty string and only nErrCode tells the cause.
  ''' </summary>
  Public Shared Function DoHttpRequest(ByVal sAdress As String, ByVal sMessage As String, ByVal nTimeoutSek As Integer, ByRef nErrCode As Integer) As String
    Dim data As [Byte]()
    Dim response As HttpWebResponse
    Dim sResult As String = ""
    Try
      nErrCode = 0
      data = System.Text.Encoding.UTF8.GetBytes(sMessage)
      ' Create the web request
      Dim request As HttpWebRequest = CType(WebRequest.Create(sAdress), HttpWebRequest)
      ' Set type to POST
      request.Method = "POST"
      request.ContentType = "text/xml; charset=utf-8"
      request.Timeout = 1000 * nTimeoutSek
      ' ContentLength must be set before GetRequestStream is called, and it must match the bytes
      ' written.
      request.ContentLength = data.Length
      Using requeststream = request.GetRequestStream()
        requeststream.Write(data, 0, data.Length)
        requeststream.Close()
      End Using
      ' Get response  
      response = CType(request.GetResponse(), HttpWebResponse)

      ' Get the response stream into a reader
      Using responsestream = response.GetResponseStream()
        Using reader = New System.IO.StreamReader(responsestream, System.Text.Encoding.UTF8)
          sResult = reader.ReadToEnd()
          ' WebExceptionStatus.Success equals 0, the same value set at the start.
          nErrCode = Net.WebExceptionStatus.Success
          reader.Close()
        End Using
        responsestream.Close()
      End Using
      response.Close()
    Catch ex1 As Net.WebException
      ' An HTTP error answer also arrives here, with status ProtocolError, so callers see a
      ' non-zero code; its response is closed to free the connection.
      nErrCode = ex1.Status
      If ex1.Response IsNot Nothing Then
        ex1.Response.Close()
      End If
    Catch ex2 As Exception
      ' Covers failures such as an invalid address passed to WebRequest.Create.
      nErrCode = -99
    End Try
    data = Nothing
    response = Nothing
    Return sResult
  End Function
End Class

Public Class CertificateOverride
  Public Function RemoteCertificateValidationCallback(ByVal sender As Object, _
                                                      ByVal certificate As System.Security.Cryptography.X509Certificates.X509Certificate, _
                                                      ByVal chain As System.Security.Cryptography.X509Certificates.X509Chain, _
                                                      ByVal sslPolicyErrors As System.Net.Security.SslPolicyErrors) As Boolean
    ' Returns True only when no SSL policy errors were found.
    Return sslPolicyErrors = System.Net.Security.SslPolicyErrors.None
  End Function
End Class
