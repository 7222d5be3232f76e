' The cache rules of the HTTPS proxy (ProxyCache): which answers may be cached, until when, and
' that an expired entry is no longer served.
Imports System.Net
Imports JALRERA.AmdbProxyPlugin.HTTPProxyServer

Public Class ProxyCacheTests

    Private Shared Function Headers(name As String, value As String) As WebHeaderCollection
        Dim h As New WebHeaderCollection()
        h.Add(name, value)
        Return h
    End Function

    <Fact>
    Public Sub CanCache_FollowsCacheControlThenExpires()
        ' CanCache reports whether the headers allow caching and hands back the expiry through
        ' this ByRef variable, which is reused by each call below.
        Dim expires As DateTime?
        Assert.True(ProxyCache.CanCache(Headers("Cache-Control", "public, max-age=60"), expires))
        ' max-age=60 should give about now plus 60 s; the range allows 5 s for the time between
        ' the call and this check.
        Assert.InRange(expires.Value, DateTime.Now.AddSeconds(55), DateTime.Now.AddSeconds(60))
        Assert.False(ProxyCache.CanCache(Headers("Cache-Control", "max-age=0"), expires))
        Assert.False(ProxyCache.CanCache(Headers("Cache-Control", "no-store, max-age=60"), expires))
        ' An Expires header in RFC 1123 form one hour ahead is cacheable, while one in the past
        ' (the next check) is not.
        Assert.True(ProxyCache.CanCache(Headers("Expires", DateTime.UtcNow.AddHours(1).ToString("R")), expires))
        Assert.InRange(expires.Value, DateTime.Now.AddMinutes(59), DateTime.Now.AddMinutes(60))
        Assert.False(ProxyCache.CanCache(Headers("Expires", DateTime.UtcNow.AddHours(-1).ToString("R")), expires))
        ' With neither header the answer is False and expires ends as Nothing.
        Assert.False(ProxyCache.CanCache(New WebHeaderCollection(), expires))
        Assert.Null(expires)
    End Sub

    <Fact>
    Public Sub GetData_ServesAnEntryUntilItExpires()
        ' The GUID suffixes keep these keys apart from entries that other tests put into the
        ' shared ProxyCache.
        Dim live = "https://localhost/live-" & Guid.NewGuid().ToString("N")
        Dim expired = "https://localhost/expired-" & Guid.NewGuid().ToString("N")
        Dim entry As New CacheEntry With {.Key = New CacheKey(live, Nothing), .Expires = DateTime.Now.AddMinutes(1)}
        ProxyCache.AddData(entry)
        ProxyCache.AddData(New CacheEntry With {.Key = New CacheKey(expired, Nothing), .Expires = DateTime.Now.AddSeconds(-1)})
        ' GetData finds an entry by the request URL; the entry whose Expires lies in the past
        ' gives Nothing.
        Assert.Same(entry, ProxyCache.GetData(CType(WebRequest.Create(live), HttpWebRequest)))
        Assert.Null(ProxyCache.GetData(CType(WebRequest.Create(expired), HttpWebRequest)))
    End Sub
End Class
