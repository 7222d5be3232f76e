Imports System
Imports System.Collections.Generic
Imports System.IO
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Threading
Imports System.Reflection

Imports JALRERA.Common
Imports System.Security.Cryptography.X509Certificates
Imports System.Text.RegularExpressions
Imports System.Text


Namespace HTTPProxyServer

 Public NotInheritable Class ProxyServer

  Private Shared m_server As ProxyServer

  Private Shared m_certificate As X509Certificate2
  ''' <summary>
  ''' The Main TCP Listener
  ''' </summary>
  Private m_listener As TcpListener
  Private m_listenerThread As Thread
  Private m_cacheMaintenanceThread As Thread

  Private m_certificateFile As String

  Private m_Port As Integer = 8010
  Private m_sListeningIp As String = "127.0.0.1"
  Private m_DumpHeaders As Boolean
  Private m_DumpPostData As Boolean
  Private m_DumpResponseData As Boolean
  Private Shared m_bForceCaching As Boolean
  Private m_nTimeoutGetRequest As Integer = 20
  Private m_nTimeoutPostRequest As Integer = 1200
  Private m_nBufferSize As Integer
  Private m_bActivateLogging As Boolean
  Private m_nAttemptsWebRequest As Integer = 1
  Private m_sOnSiteProxyServerAddress As String = ""
  Private m_OnSiteProxyServerPort As Integer
  Private m_sOnSiteProxyServerUser As String = ""
  Private m_sOnSiteProxyServerPwd As String = ""

  Private Shared ReadOnly semiSplit As Char() = New Char() {";"c}
  Private Shared ReadOnly equalSplit As Char() = New Char() {"="c}
  Private Shared ReadOnly colonSpaceSplit As String() = New String() {": "}
  Private Shared ReadOnly spaceSplit As Char() = New Char() {" "c}
  Private Shared ReadOnly commaSplit As Char() = New Char() {","c}
  ''' <summary>
  ''' 	Regex to split cookies.
  ''' </summary>
  Private Shared ReadOnly cookieSplitRegEx As New Regex(",(?! )")

  Private Shared m_outputLockObj As New Object

  Public Shared m_remoteSite As String = "https://pharmacy-pilot.example/"
  Public Shared m_remotePort As Integer = 443

  Private Sub New()
   ServicePointManager.ServerCertificateValidationCallback = Function(sender As Object, certificate As X509Certificate, chain As X509Chain, errors As SslPolicyErrors)
                                                              Return errors = SslPolicyErrors.None
                                                             End Function
   Try
    Me.DumpHeaders = (Tools.GetAppSetting("ProxyServerDumpHeaders", "").ToLower() = "true")
    Me.DumpPostData = (Tools.GetAppSetting("ProxyServerDumpPostData", "").ToLower() = "true")
    Me.DumpResponseData = (Tools.GetAppSetting("ProxyServerDumpResponseData", "").ToLower() = "true")
    Log.Info("SecurityProtocol: " & Me.GetType.FullName & ":" & ServicePointManager.SecurityProtocol.ToString & " in use")

   Catch
   End Try
  End Sub

  Public Property TimeoutGetRequest() As Integer
   Get
    Return m_nTimeoutGetRequest
   End Get
   Set(ByVal Value As Integer)
    m_nTimeoutGetRequest = Value
   End Set
  End Property
  Public Property TimeoutPostRequest() As Integer
   Get
    Return m_nTimeoutPostRequest
   End Get
   Set(ByVal Value As Integer)
    m_nTimeoutPostRequest = Value
   End Set
  End Property
  Public Property BufferSize() As Integer
   Get
    Return m_nBufferSize
   End Get
   Set(ByVal Value As Integer)
    m_nBufferSize = Value
   End Set
  End Property
  Public Property ActivateLogging() As Boolean
   Get
    Return m_bActivateLogging
   End Get
   Set(ByVal Value As Boolean)
    m_bActivateLogging = Value
   End Set
  End Property
  Public Property AttemptsWebRequest() As Integer
   Get
    Return m_nAttemptsWebRequest
   End Get
   Set(ByVal Value As Integer)
    m_nAttemptsWebRequest = Value
   End Set
  End Property
  Public Property ForceCaching() As String
   Get
    Return m_bForceCaching
   End Get
   Set(ByVal Value As String)
    m_bForceCaching = CBool(Value)
   End Set
  End Property
  Public Property RemoteSite() As String
   Get
    Return m_remoteSite
   End Get
   Set(ByVal Value As String)
    m_remoteSite = Value
   End Set
  End Property
  Public Property RemotePort() As Integer
   Get
    Return m_remotePort
   End Get
   Set(ByVal Value As Integer)
    m_remotePort = Value
   End Set
  End Property
  Public Property CertificateFile() As String
   Get
    Return m_certificateFile
   End Get
   Set(ByVal Value As String)
    m_certificateFile = Value
   End Set
  End Property

  Public ReadOnly Property ListeningIPInterface() As IPAddress
   Get
    Dim ipInterface As IPAddress = IPAddress.Any
    If Len(Me.m_sListeningIp) > 0 Then
     IPAddress.TryParse(Me.m_sListeningIp, ipInterface)
    End If
    Return ipInterface
   End Get
  End Property

  Public Property ListeningIp() As String
   Get
    Return m_sListeningIp
   End Get
   Set(ByVal Value As String)
    m_sListeningIp = Value
   End Set
  End Property

  Public Property ListeningPort() As Integer
   Get
    Return m_Port
   End Get
   Set(ByVal Value As Integer)
    m_Port = Value
   End Set
  End Property
  Public Property DumpHeaders() As Boolean
   Get
    Return Me.m_DumpHeaders
   End Get
   Set(ByVal Value As Boolean)
    Me.m_DumpHeaders = Value
   End Set
  End Property
  Public Property DumpPostData() As Boolean
   Get
    Return Me.m_DumpPostData
   End Get
   Set(ByVal value As Boolean)
    Me.m_DumpPostData = value
   End Set
  End Property

  Public Property DumpResponseData() As Boolean
   Get
    Return Me.m_DumpResponseData
   End Get
   Set(ByVal value As Boolean)
    Me.m_DumpResponseData = value
   End Set
  End Property

  Public Property OnSiteProxyServerAddress() As String
   Get
    Return Me.m_sOnSiteProxyServerAddress
   End Get
   Set(ByVal Value As String)
    Me.m_sOnSiteProxyServerAddress = Value
   End Set
  End Property
  Public Property OnSiteProxyServerPort() As Integer
   Get
    Return Me.m_OnSiteProxyServerPort
   End Get
   Set(ByVal Value As Integer)
    Me.m_OnSiteProxyServerPort = Value
   End Set
  End Property
  Public Property OnSiteProxyServerUser() As String
   Get
    Return Me.m_sOnSiteProxyServerUser
   End Get
   Set(ByVal Value As String)
    Me.m_sOnSiteProxyServerUser = Value
   End Set
  End Property
  Public Property OnSiteProxyServerPwd() As String
   Get
    Return Me.m_sOnSiteProxyServerPwd
   End Get
   Set(ByVal Value As String)
    Me.m_sOnSiteProxyServerPwd = Value
   End Set
  End Property

  Public Shared ReadOnly Property Server() As ProxyServer
   Get
    If m_server Is Nothing Then
     m_server = New ProxyServer
    End If
    Return m_server
   End Get
  End Property

  Public Function Start() As Boolean

   Try

    Dim scertificate As String = String.Empty

    If m_certificateFile <> "" Then
     scertificate = m_certificateFile
    End If

    If scertificate <> "" Then
     Try
      m_certificate = New X509Certificate2(scertificate)
     Catch ex As System.Exception
      Log.ErrorFormat("evteRio: Could not create the certificate from file from {0}", scertificate)
     End Try
    End If

    m_listener = New TcpListener(ListeningIPInterface, ListeningPort)
    'http (non-ssl) proxy
    m_listener.Start()
   Catch ex As System.Exception

    Log.[Error](ex.Message)
    Return False
   End Try

   Log.Info("BelriNex: Start Listener Thread", "AmdbProxyPlugin", "")
   ' Run the listener on it's own thread
   m_listenerThread = New Thread(AddressOf Listen)

   ' Start the Cache Maintenance Thread. 
   m_cacheMaintenanceThread = New Thread(AddressOf ProxyCache.CacheMaintenance)

   ' Start the threads. 
   m_listenerThread.Start(m_listener)
   m_cacheMaintenanceThread.Start()

   Return True
  End Function

  Public Sub [Stop]()
   Try
    If m_listener IsNot Nothing Then
     m_listener.Stop()
    End If

    Me.m_listenerThread.Abort()

    Me.m_cacheMaintenanceThread.Abort()

    Me.m_listenerThread.Join()

    Me.m_listenerThread.Join()

   Catch ex As System.Exception

    Log.[Error](ex.Message)
   End Try
  End Sub


  Private Shared Sub Listen(ByVal obj As Object)

   Dim listener As TcpListener = CType(obj, TcpListener)

   Try
    While True

     If Server.ActivateLogging Then
      Log.Info("BelriNex: AcceptTcpClient", "AmdbProxyPlugin", "")
     End If
     Dim client As TcpClient = listener.AcceptTcpClient()

     If Server.ActivateLogging Then
      Log.Info("BelriNex: NewCall-QueueUserWorkItem", "AmdbProxyPlugin", "")
     End If

     ' Once we have a pending connection we do this.  
     Do

      ' This is where we should kill track of any webrequests that may be open.
      ' Make sure that they are cancelled and removed from our "Current requests" stack.

     Loop While Not ThreadPool.QueueUserWorkItem(AddressOf ProcessClient, client)

    End While

   Catch exThread As ThreadAbortException

   Catch ex As SocketException

   End Try
  End Sub


  ''' <summary>
  ''' The delegate that the thread calls.
  ''' It takes the argument from the pool and 
  ''' casts it to a client and calls DoHttpProcessing. 
  ''' </summary>
  ''' <param name="obj"></param>
  ''' This delegate is fed to the thread, called via the pool
  Private Shared Sub ProcessClient(ByVal obj As Object)
   Dim client As TcpClient = CType(obj, TcpClient)
   Try
    If Server.ActivateLogging Then
     Log.Info("BelriNex: Begin: HttpProcessing", "AmdbProxyPlugin", "")
    End If
    DoHttpProcessing(client)
    If Server.ActivateLogging Then
     Log.Info("BelriNex: End: HttpProcessing", "AmdbProxyPlugin", "")
    End If
   Catch e As Exception
    Log.[Error](e.Message)
   Finally
    client.Close()
   End Try
  End Sub

  ''' <summary>
  ''' When the client connects we do some logic here.
  ''' </summary>
  ''' <param name="client"></param>
  ''' This method is called when we have a connected client
  Private Shared Sub DoHttpProcessing(ByVal client As TcpClient)

   Dim clientStream As NetworkStream = client.GetStream()
   Dim clientStreamWriter As Stream = clientStream
   Dim remoteStream As SslStream = Nothing
   ' ISO-8859-1 reads one char per byte, so the POST body is counted in bytes and passed on
   ' unchanged; the command and header lines are decoded from it as UTF-8.
   Dim sr As New StreamReader(clientStream, Encoding.GetEncoding("ISO-8859-1"))
   Dim cachedResponse As CacheEntry = Nothing
   Dim cacheStream As MemoryStream = Nothing
   If Server.DumpHeaders OrElse Server.DumpPostData OrElse Server.DumpResponseData Then
    Monitor.TryEnter(m_outputLockObj, TimeSpan.FromMilliseconds(-1))
   End If

   Try

    ' Read the first line of the HTTP command
    Dim httpCmd As String = ""
    Try
     httpCmd = sr.ReadLine()
     If String.IsNullOrEmpty(httpCmd) Then
      sr.Close()
      clientStream.Close()
      Return
     End If
    Catch ex As Exception
    End Try
    ' Break up the line into three components (method, remote URL & Http Version)
    Dim splitBuffer As String() = Encoding.UTF8.GetString(sr.CurrentEncoding.GetBytes(httpCmd)).Split(spaceSplit, 3)


    Dim method As String = splitBuffer(0)
    Dim remoteUri As String = splitBuffer(1)

    Dim httpVer As Version = New Version(1, 0)

    ' Construct the web request that we are going to issue on behalf of the client. 
    Dim webReq As HttpWebRequest
    Dim webResponse As HttpWebResponse = Nothing

    Dim siteUrl As String = m_remoteSite
    If Not (siteUrl.EndsWith("/")) Then
     siteUrl = siteUrl & "/"
    End If

    remoteUri = siteUrl & splitBuffer(1).Substring(1)

    webReq = DirectCast(WebRequest.Create(remoteUri), HttpWebRequest)
    webReq.Method = method
    webReq.ProtocolVersion = httpVer
    If m_certificate IsNot Nothing Then
     webReq.ClientCertificates.Add(m_certificate)
    End If

    Dim contentLen As Integer = ReadRequestHeaders(sr, webReq)

    ' Set Proxy
    webReq.Proxy = Nothing
    If m_server.OnSiteProxyServerAddress.Trim <> "" Then
     If m_server.OnSiteProxyServerUser.Trim <> "" Then
      Dim oWebProxy As New System.Net.WebProxy(m_server.OnSiteProxyServerAddress, m_server.OnSiteProxyServerPort)
      oWebProxy.Credentials = New System.Net.NetworkCredential(m_server.OnSiteProxyServerUser, m_server.OnSiteProxyServerPwd)
      webReq.Proxy = oWebProxy
     Else
      webReq.Proxy = New System.Net.WebProxy(m_server.OnSiteProxyServerAddress, m_server.OnSiteProxyServerPort)
     End If
    End If

    webReq.KeepAlive = False

    ' Default behaviour is HTTP/1.1 keep-alive,
    ' make sure to explicit set keepalive to false
    ' to prevent issues.

    ' We control the follow redirects directive. 
    webReq.AllowAutoRedirect = False

    webReq.AutomaticDecompression = DecompressionMethods.None
    If Server.DumpHeaders Then
     Log.Info(String.Format("{0} {1} HTTP/{2}", webReq.Method, webReq.RequestUri.AbsoluteUri, webReq.ProtocolVersion))

     DumpHeaderCollectionToConsole(webReq.Headers)
    End If

    Dim getRequest As Boolean = False
    If method.ToUpper() = "GET" Then
     getRequest = True

     cachedResponse = ProxyCache.GetData(webReq)
    ElseIf method.ToUpper() = "POST" Then

     Dim bufferLength As Integer = CInt(GetBufferSize(contentLen))
     Dim buffer As Char() = New [Char](bufferLength - 1) {}
     Dim totalBytesRead As Integer = 0
     Dim bytesRead As Integer

     Dim swWebReq As StreamWriter = New StreamWriter(DirectCast(AttemptWebRequest(webReq, WebReqAction.GetRequestStream), Stream), sr.CurrentEncoding)
     Dim bytesToRead As Integer = bufferLength

     Threading.Thread.Sleep(3)
     Do While (totalBytesRead < contentLen AndAlso (InlineAssignHelper(bytesRead, sr.Read(buffer, 0, bytesToRead))) > 0)
      totalBytesRead += bytesRead

      ' Write the data out to the remote server. 
      swWebReq.Write(buffer, 0, bytesRead)
      bytesToRead = Math.Min(bufferLength, contentLen - totalBytesRead)
      If Server.ActivateLogging Then
       Log.InfoFormat("PostData: {0}", New [String](buffer))
      End If


      ' If the client is using KeepAlive (HTTP 1.1) then the End of the StreamReader will
      ' never be reached.  
      ' There is something fishy in the .NET HttpWebReader class.  
      ' It will only fire the EndOfStream event IF it is HTTP 1.0, you simply specify that with 
      ' the /HTTP1.0 switch on the end of the Url; 
      ' http://www.yahoo.com/HTTP1.0 - this will cause it to fire the eos event.
      ' Otherwise we paramaterize it.  Ugh, this makes it very difficult.
      ' But it all comes down to basiclaly looking for the empty newline.  
      Dim nNoDataCount As Integer = 0
      Do While totalBytesRead < contentLen AndAlso Not clientStream.DataAvailable AndAlso nNoDataCount < 100
       Threading.Thread.Sleep(3)
       nNoDataCount += 1
      Loop

      If nNoDataCount >= 100 Then
       If Server.ActivateLogging Then
        Log.Info("contentlen-Error:" & contentLen & "/ totalBytesRead:" & totalBytesRead)
       End If
      End If
     Loop  ' end of do while
     If Server.ActivateLogging Then
      Log.DebugFormat("PostDataBytes:{0}", totalBytesRead)
     End If


     If Server.DumpPostData Then
      Console.WriteLine()
     End If
     swWebReq.Close()
    End If

    ' Check to see if this is a GET, and if so, is it in the cache? 
    If cachedResponse Is Nothing Then
     ' Its not
     If getRequest Then
      webReq.Timeout = Server.TimeoutGetRequest
     Else
      webReq.Timeout = Server.TimeoutPostRequest
     End If
     webReq.Timeout *= 1000
     Try
      If Server.ActivateLogging Then
       Log.InfoFormat("BelriNex: Begin: GetResponse(LF):{0}", remoteUri)
      End If
      webResponse = DirectCast(AttemptWebRequest(webReq, WebReqAction.GetResponse), HttpWebResponse)

     Catch exWeb As WebException
      ' This log is too verbose.  
      Log.Exception(exWeb)
      If (exWeb.InnerException IsNot Nothing) Then
       Log.Exception(exWeb.InnerException)

      End If
      webResponse = DirectCast(exWeb.Response, HttpWebResponse)
     Finally
      If Server.ActivateLogging Then
       Log.InfoFormat("BelriNex: End: GetResponse(LF):{0}", remoteUri)
      End If
     End Try


     If webResponse IsNot Nothing Then
      ' If the response is NOT in the cache then the code drops down here.
      Dim responseHeaders As List(Of Tuple(Of String, String)) = ProcessResponse(webResponse)

      ' Respond and send the data back to the remote client. 
      Dim swClient As StreamWriter = New StreamWriter(clientStreamWriter)
      Dim rs As Stream = webResponse.GetResponseStream()

      Try

       If Server.ActivateLogging Then
        Log.InfoFormat("BelriNex: Begin: ReadResponse:{0}", remoteUri)
       End If
       ' Write the Response (Status and Headers) back to the caller. 
       WriteResponseStatus(webResponse.StatusCode, webResponse.StatusDescription, swClient)
       WriteResponseHeaders(swClient, responseHeaders)

       '  Now we have a response and we need to send the response (both headers & data) back to the client that
       ' requested it, and store the response in the cache if we are supposed to.

       Dim absoluteExperationTime As Date? = Nothing
       Dim cacheEntry As CacheEntry = Nothing
       Dim canCache As Boolean = remoteStream Is Nothing AndAlso ProxyCache.CanCache(webResponse.Headers, absoluteExperationTime)
       If m_bForceCaching Then
        canCache = True
        absoluteExperationTime = DateTime.Now.AddHours(1)
       End If

       If canCache Then
        ' We add it to the cache, 
        ' Setting up the memory stream here will allow us to 
        ' write directly back to the client. 
        cacheEntry = ProxyCache.MakeEntry(webReq, webResponse, responseHeaders, absoluteExperationTime)
        If webResponse.ContentLength > 0 Then
         cacheStream = New MemoryStream(cacheEntry.ResponseBytes)
        End If
       End If


       ' Large file support.
       Dim responseBuffer As Byte() = New Byte(GetBufferSize(webResponse.ContentLength) - 1) {}
       Dim bytesRead As Integer
       Do While (InlineAssignHelper(bytesRead, rs.Read(responseBuffer, 0, responseBuffer.Length))) > 0
        If cacheStream IsNot Nothing Then

         cacheStream.Write(responseBuffer, 0, bytesRead)
        End If
        ' Respond to the client
        clientStreamWriter.Write(responseBuffer, 0, bytesRead)

        If Server.DumpResponseData Then
         Dim responseText As String = Encoding.UTF8.GetString(responseBuffer, 0, bytesRead)
         Console.Write(responseText)
         Log.InfoFormat("ResponseData: {0}", responseText)
        End If
        Threading.Thread.Sleep(3)
       Loop
       If Server.DumpResponseData Then
        Console.WriteLine()
        Console.WriteLine()
       End If

       rs.Close()

       If cacheStream IsNot Nothing Then
        cacheStream.Flush()
        cacheStream.Close()
       End If

       clientStreamWriter.Flush()
       If canCache AndAlso webResponse.ContentLength >= 0 Then
        ' Only add it to the cache, if it is not already there. 
        ' The entry holds the body only when its length was given (not so when chunked).
        ProxyCache.AddData(cacheEntry)
       End If
      Catch ex As Exception

       Log.Exception(ex)
      Finally
       rs.Close()
       webResponse.Close()
       swClient.Close()
       If Server.ActivateLogging Then
        Log.InfoFormat("BelriNex: End: ReadResponse:{0}", remoteUri)
       End If
      End Try
     End If
    Else
     Dim swClient As New StreamWriter(clientStreamWriter)
     Try
      ' If we get to this point, then the request is in the cache
      WriteResponseStatus(cachedResponse.StatusCode, cachedResponse.StatusDescription, swClient)
      WriteResponseHeaders(swClient, cachedResponse.Headers)

      If cachedResponse.ResponseBytes IsNot Nothing Then
       clientStreamWriter.Write(cachedResponse.ResponseBytes, 0, cachedResponse.ResponseBytes.Length)
       If Server.DumpResponseData Then
        Dim responseText As String = Encoding.UTF8.GetString(cachedResponse.ResponseBytes)
        Console.Write(responseText)
        Log.InfoFormat("ResponseData: {0}", responseText)
       End If
      End If
      swClient.Close()
     Catch ex As Exception
      Log.Exception(ex)
     Finally
      swClient.Close()
     End Try
    End If

   Catch ex As Exception
    Log.Exception(ex)
   Finally
    If Server.DumpHeaders OrElse Server.DumpPostData OrElse Server.DumpResponseData Then
     Monitor.Exit(m_outputLockObj)
    End If
    sr.Close()
    clientStream.Close()
    If remoteStream IsNot Nothing Then
     remoteStream.Close()
    End If

    clientStreamWriter = Nothing

    If cacheStream IsNot Nothing Then
     cacheStream.Close()
    End If
   End Try
  End Sub


  'This basically tries to get the webrequest up to timeout * AttemptsWebRequest seconds
  ' before giving up. Some servers take very long to respond while 
  'sending the webpage very quickly on retried requests.
  Private Shared Function AttemptWebRequest(ByVal webReq As HttpWebRequest, ByVal nAction As WebReqAction) As Object
   Dim nAttempts As Integer = 1
   Dim result As Object = Nothing
   Do While result Is Nothing AndAlso nAttempts <= Server.AttemptsWebRequest
    ' result is null, which means web request didnt work
    '   try to do it again.
    Try
     Select Case nAction

      Case WebReqAction.GetRequestStream
       result = webReq.GetRequestStream()
       Exit Select
      Case WebReqAction.GetResponse
       result = webReq.GetResponse()
       Exit Select

     End Select
    Catch exWeb As WebException
     result = Nothing
     If exWeb.Status = WebExceptionStatus.Timeout Then  ' get timeout
      Log.ErrorFormat("{0} - {1}: Attempt {2}", webReq.RequestUri, nAction, nAttempts)
      If nAttempts < Server.AttemptsWebRequest Then
       Log.Exception(exWeb)
      Else
       ' tried max number of times, give up and throw timeout exception 
       ' just as webreq would have
       Throw
      End If
     Else
      Throw ' not timeout exception, cannot control
     End If
    End Try
    nAttempts += 1
   Loop

   Return result

  End Function

  ' We use this function to get the headers and build an object which has all of the requisite 
  ' information in it we will need to cache the page.
  'parm
  'response - the webresponse that we are parsing
  Private Shared Function ProcessResponse(ByVal response As HttpWebResponse) As List(Of Tuple(Of String, String))

   Dim cookieKeyValues As String = Nothing
   Dim cookieKeyName As String = Nothing
   Dim responseHeaders As New List(Of Tuple(Of String, String))

   ' Set-Cookie handling code.
   For Each headerKey As String In response.Headers.Keys
    If headerKey.ToLower() = "set-cookie" Then

     cookieKeyName = headerKey
     cookieKeyValues = response.Headers(headerKey)

    ElseIf headerKey.ToLower() <> "transfer-encoding" Then ' the response stream is already de-chunked
     responseHeaders.Add(New Tuple(Of String, String)(headerKey, response.Headers(headerKey)))
    End If
   Next

   If cookieKeyValues <> "" Then

    response.Headers.Remove(cookieKeyName)

    Dim cookies As String() = cookieSplitRegEx.Split(cookieKeyValues)
    For Each cook As String In cookies
     responseHeaders.Add(New Tuple(Of String, String)("Set-Cookie", cook))
    Next
   End If

   responseHeaders.Add(New Tuple(Of String, String)("X-Proxied-By", "evteRio"))

   Return responseHeaders

  End Function


  ''' <summary>
  ''' Write the status back to the client that began this mess. 
  ''' </summary>
  ''' <param name="code"></param>
  ''' <param name="description"></param>
  ''' <param name="myResponseWriter"></param>
  Private Shared Sub WriteResponseStatus(ByVal code As HttpStatusCode, ByVal description As String, ByVal myResponseWriter As StreamWriter)
   Dim status As String = [String].Format("HTTP/1.0 {0} {1}", CInt(code), description)
   myResponseWriter.WriteLine(status)


   If Server.DumpHeaders Then
    Console.WriteLine(status)
    Log.InfoFormat("Headers: " & status)
   End If
  End Sub

  ''' <summary>
  ''' Writes the headers to the client that requested the download. 
  ''' </summary>
  ''' <param name="myResponseWriter"></param>
  ''' <param name="headers"></param>
  ''' This is called by write the response to the caller.
  Private Shared Sub WriteResponseHeaders(ByVal myResponseWriter As StreamWriter, ByVal headers As List(Of Tuple(Of String, String)))

   If headers IsNot Nothing Then
    For Each header As Tuple(Of String, String) In headers
     myResponseWriter.WriteLine([String].Format("{0}: {1}", header.Item1, header.Item2))
    Next
   End If
   myResponseWriter.WriteLine()
   myResponseWriter.Flush()

   If Server.DumpHeaders Then
    DumpHeaderCollectionToConsole(headers)
   End If
  End Sub

  ''' <summary>
  ''' Convenience Method
  ''' </summary>
  ''' <param name="headers"></param>
  Private Shared Sub DumpHeaderCollectionToConsole(ByVal headers As WebHeaderCollection)
   For Each hkey As String In headers.AllKeys
    Log.Info([String].Format("{0}: {1}", hkey, headers(hkey)))
   Next
  End Sub

  ''' <summary>
  ''' Convenience Method
  ''' </summary>
  ''' <param name="headers"></param>
  Private Shared Sub DumpHeaderCollectionToConsole(ByVal headers As List(Of Tuple(Of String, String)))
   For Each header As Tuple(Of String, String) In headers
    Log.Info([String].Format("{0}: {1}", header.Item1, header.Item2))
   Next
  End Sub


  ''' <summary>
  ''' We read all of the headers that come from the original request to the us and we transfer these 
  ''' to the request that we are going to forward on.
  ''' </summary>
  ''' <param name="sr"></param>
  ''' <param name="webReq"></param>
  ''' <returns></returns>
  Private Shared Function ReadRequestHeaders(ByVal sr As StreamReader, ByVal webReq As HttpWebRequest) As Integer

   Dim sLine As String
   Dim contentLen As Integer = 0

   Do
    sLine = sr.ReadLine()
    If Server.ActivateLogging Then
     Log.Info(sLine)
    End If
    If String.IsNullOrEmpty(sLine) Then
     Return contentLen
    End If
    Dim headerParts As String() = Encoding.UTF8.GetString(sr.CurrentEncoding.GetBytes(sLine)).Split(colonSpaceSplit, 2, StringSplitOptions.None)

    Select Case headerParts(0).ToLower()
     Case "host"

      Exit Select
     Case "user-agent"
      webReq.UserAgent = headerParts(1)
      Exit Select
     Case "accept"
      webReq.Accept = headerParts(1)
      Exit Select
     Case "referer"
      webReq.Referer = headerParts(1)
      Exit Select
     Case "cookie"
      webReq.Headers("Cookie") = headerParts(1)
      Exit Select
     Case "proxy-connection"
     Case "connection"
     Case "keep-alive"
      ' Do Nothing.
      ' These Are Headers which we should not let thru
      Exit Select
     Case "content-length"
      ' This works because the StreamRead.EndOfStream Will not
      ' fire on large pages (YAHOO).  Catch 22.  Can't cache it if we truely proxy it.
      ' Serving directly to the client for now,  until there is a smarter wait to handle
      ' this.
      Integer.TryParse(headerParts(1), contentLen)
      Exit Select
     Case "content-type"
      webReq.ContentType = headerParts(1)
      Exit Select
     Case "if-modified-since"

      Dim valueParts As String() = headerParts(1).Trim().Split(semiSplit)

      Dim sDate As String = valueParts(0)

      Dim dtModified As DateTime
      If Not DateTime.TryParse(sDate, dtModified) Then
       Exit Select
      End If
      webReq.IfModifiedSince = dtModified
      Exit Select
     Case Else

      ' Insert into Headers collection.
      Try
       webReq.Headers.Add(headerParts(0), headerParts(1))
      Catch ex As Exception
       Log.[Error]([String].Format("Could not add header {0}.  Exception message:{1}", headerParts(0), ex.Message))
      End Try
      Exit Select
    End Select
   Loop While sLine <> ""
   Return contentLen
  End Function

  Private Shared Function InlineAssignHelper(Of T)(ByRef target As T, ByVal value As T) As T
   target = value
   Return value
  End Function

  Private Enum WebReqAction As Integer
   GetRequestStream = 0
   GetResponse = 1
  End Enum

  ''' <summary>
  ''' Creates a TcpClient by creating a web request to a remote machine, setting the method to CONNECT 
  ''' (specified in RFC 2817, the method used to create a SSL tunnel through an HTTP proxy). 
  ''' Tunnelling SSL through an HTTP Proxy
  ''' </summary>
  ''' <param name="targetHost"></param>
  ''' <param name="targetPort"></param>
  ''' <param name="httpProxyHost"></param>
  ''' <param name="httpProxyPort"></param>
  ''' <param name="proxyUserName"></param>
  ''' <param name="proxyPassword"></param>
  ''' <returns></returns>
  Public Function CreateTcpClient(targetHost As String, targetPort As Integer, httpProxyHost As String, httpProxyPort As Integer, proxyUserName As String, proxyPassword As String) As TcpClient
   Dim proxyUrl As Uri = New UriBuilder With {
      .Scheme = Uri.UriSchemeHttp, '//The only option supported by .net 2.0
     .Host = httpProxyHost,
     .Port = httpProxyPort
    }.Uri

   Dim req As WebRequest = WebRequest.Create("http://" + targetHost + ":" & targetPort)
   Dim proxy As WebProxy = New WebProxy(proxyUrl)
   req.Proxy = proxy
   req.Method = "CONNECT"

   Dim credentials As NetworkCredential = New NetworkCredential(proxyUserName, proxyPassword)
   proxy.Credentials = credentials

   Dim tunnelStream As Stream = req.GetResponse.GetResponseStream
   Dim bindFlags As BindingFlags = (BindingFlags.Instance Or BindingFlags.NonPublic)
   Dim conn As Object = tunnelStream.GetType.GetProperty("Connection", bindFlags).GetValue(tunnelStream, Nothing)
   Dim nstream As Object = conn.GetType.GetProperty("NetworkStream", bindFlags).GetValue(conn, Nothing)
   Dim tunnelSocket As Socket = TryCast(nstream.GetType.GetProperty("Socket", bindFlags).GetValue(nstream, Nothing), Socket)
   Return New TcpClient With {.Client = tunnelSocket}
  End Function

  Private Shared Function GetBufferSize(nContentlen As Long) As Long

   Dim nEffectiveContentLength As Long = nContentlen
   If Server.BufferSize > 0 AndAlso nContentlen > Server.BufferSize Then
    nEffectiveContentLength = Server.BufferSize
   End If
   If nEffectiveContentLength <= 0 Then
    nEffectiveContentLength = 16384 ' minimal buffer size
   End If
   Return nEffectiveContentLength

  End Function
 End Class
End Namespace
