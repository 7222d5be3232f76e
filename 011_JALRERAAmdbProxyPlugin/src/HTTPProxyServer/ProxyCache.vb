Imports System.Collections.Generic
Imports System.Net
Imports System.Threading

Namespace HTTPProxyServer
''' <summary>
''' The proxy's cache of responses, by request URI and user agent. An entry is served until its
''' expiry time; CacheMaintenance drops the expired ones every half minute.
''' </summary>
Public NotInheritable Class ProxyCache

    Private Shared ReadOnly m_cache As New Dictionary(Of CacheKey, CacheEntry)
    Private Const MaintenanceInterval As Integer = 30000

    Private Sub New()
    End Sub

    ''' <summary>
    ''' The cached response to the request, or Nothing when there is none or it has expired.
    ''' </summary>
    Public Shared Function GetData(ByVal request As HttpWebRequest) As CacheEntry
        Dim key As New CacheKey(request.RequestUri.AbsoluteUri, request.UserAgent)
        Dim entry As CacheEntry = Nothing
        SyncLock m_cache
            If Not m_cache.TryGetValue(key, entry) Then Return Nothing
            If IsExpired(entry) Then
                m_cache.Remove(key)
                Return Nothing
            End If
        End SyncLock
        Return entry
    End Function

    ''' <summary>
    ''' Whether a response with these headers may be cached, and until when: Cache-Control
    ''' no-cache, no-store or private forbid it; max-age=n allows it for n seconds (n > 0);
    ''' otherwise an Expires date still to come allows it until then. Without these it isn't cached.
    ''' </summary>
    Public Shared Function CanCache(ByVal headers As WebHeaderCollection, ByRef expires As DateTime?) As Boolean
        expires = Nothing
        Dim cacheControl As String = headers("Cache-Control")
        If cacheControl <> "" Then
            For Each directive As String In cacheControl.ToLower().Split(","c)
                Dim d = directive.Trim()
                If d.StartsWith("no-cache") OrElse d = "no-store" OrElse d.StartsWith("private") Then Return False
                Dim seconds As Integer
                If d.StartsWith("max-age=") AndAlso Integer.TryParse(d.Substring(8), seconds) Then
                    If seconds <= 0 Then Return False
                    expires = DateTime.Now.AddSeconds(seconds)
                End If
            Next
            If expires.HasValue Then Return True
        End If
        Dim expiresDate As DateTime
        If DateTime.TryParse(headers("Expires"), expiresDate) AndAlso expiresDate > DateTime.Now Then
            expires = expiresDate
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' A new entry for the response; its ResponseBytes has room for the response's Content-Length
    ''' (Nothing when there is none) and is filled by the caller.
    ''' </summary>
    Public Shared Function MakeEntry(ByVal request As HttpWebRequest, ByVal response As HttpWebResponse, ByVal headers As List(Of Tuple(Of String, String)), ByVal expires As DateTime?) As CacheEntry
        Dim entry As New CacheEntry()
        entry.Key = New CacheKey(request.RequestUri.AbsoluteUri, request.UserAgent)
        entry.Expires = expires
        entry.DateStored = DateTime.Now
        entry.StatusCode = response.StatusCode
        entry.StatusDescription = response.StatusDescription
        entry.Headers = headers
        If response.ContentLength > 0 Then
            entry.ResponseBytes = New Byte(CInt(response.ContentLength) - 1) {}
        End If
        Return entry
    End Function

    ''' <summary>
    ''' Adds the entry unless its key is cached already.
    ''' </summary>
    Public Shared Sub AddData(ByVal entry As CacheEntry)
        SyncLock m_cache
            If Not m_cache.ContainsKey(entry.Key) Then
                m_cache.Add(entry.Key, entry)
            End If
        End SyncLock
    End Sub

    ''' <summary>
    ''' The cache maintenance thread: flags the expired entries and removes them, until aborted.
    ''' </summary>
    Public Shared Sub CacheMaintenance()
        Try
            While True
                Thread.Sleep(MaintenanceInterval)
                SyncLock m_cache
                    For Each entry As CacheEntry In m_cache.Values
                        entry.FlagRemove = IsExpired(entry)
                    Next
                    For Each key As CacheKey In m_cache.Where(Function(kv) kv.Value.FlagRemove).Select(Function(kv) kv.Key).ToList()
                        m_cache.Remove(key)
                    Next
                End SyncLock
            End While
        Catch ex As ThreadAbortException
        End Try
    End Sub

    Private Shared Function IsExpired(ByVal entry As CacheEntry) As Boolean
        Return entry.Expires.HasValue AndAlso entry.Expires.Value < DateTime.Now
    End Function

End Class
End Namespace
