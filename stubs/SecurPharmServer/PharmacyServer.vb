' Stand-in for the SecurPharm servers (authentication realm and pharmacy server), as the plugin
' 015_SecurPharmPlugin (SecurPharmService) calls them:
'   POST /auth/realms/{entity|testentity}/protocol/openid-connect/token   token for a known client certificate
'   GET  /api/handlings/actualdate, GET /api/handlings                     the handlings it holds
'   GET  /api/products/{pc}/packs/{sn}?ctx&sid&lot&exp&pcs                  verify a pack
'   PUT  /api/products/{pc}/packs/{sn}?...&act=DISPENSE|DESTROY            decommission
'   PUT  /api/products/{pc}/packs/{sn}?...&act=UNDO_DISPENSE&reftx=        undo a decommission
'   GET  /api/users/{id}/certificates/{id}.p12?otp=                         certificate download
' It holds the client certificates of a folder (<id>.crt and <id>.p12, the p12 opened by its
' password, which is the one-time password of the download) and the packs of a text file; each
' pack keeps the state the calls give it.
Imports System.IO
Imports System.Security.Cryptography.X509Certificates
Imports Newtonsoft.Json.Linq

''' <summary>
''' Answers the SecurPharm calls from in-memory state: packs read once from the packs file, access
''' tokens kept in a session table, and a handlings list and date fixed when the server is built.
''' Handle routes each request by the slash-separated parts of its path. A token is issued only for
''' grant_type password with client_id securPharm and a client certificate whose thumbprint matches
''' a .crt in the users folder, and it stays valid for 300 seconds. Every other /api call needs that
''' bearer token, except the certificate download, which returns the .p12 only if the otp query
''' value opens it. Pack calls run under a lock on the pack list: GET verifies a pack, and PUT moves
''' it from ACTIVE to INACTIVE or, by UNDO_DISPENSE with the matching reftx and the same user, back
''' to ACTIVE.
''' </summary>
Public Class PharmacyServer

    Private Class Pack
        Public ProductCode As String
        Public Serial As String
        Public Lot As String
        Public Expiry As String
        Public Pzn As String
        Public State As String = "ACTIVE"
        Public Reasons As New List(Of String)
        Public DecommissionTx As String
        Public DecommissionUser As String
    End Class

    Private Class Session
        Public User As String
        Public ValidUntil As Date
    End Class

    Private Const TokenLifetime As Integer = 300

    Private ReadOnly m_usersFolder As String
    Private ReadOnly m_packs As New List(Of Pack)
    Private ReadOnly m_sessions As New Dictionary(Of String, Session)
    Private ReadOnly m_handlingDate As Date = Date.Today
    Private ReadOnly m_handlings As New JArray(
        New JObject(New JProperty("hid", "H-001"), New JProperty("act", "VERIFY"), New JProperty("text", "Packung nicht abgeben, Verifikation wiederholen.")),
        New JObject(New JProperty("hid", "H-002"), New JProperty("act", "DISPENSE"), New JProperty("text", "Packung zurückstellen und Hersteller informieren.")))

    ''' <param name="packsFile">one pack a line: productcode;serial;lot;expiry (YYMMDD);pzn</param>
    Public Sub New(usersFolder As String, packsFile As String)
        m_usersFolder = usersFolder
        For Each line In File.ReadAllLines(packsFile)
            If line.Trim() = "" OrElse line.StartsWith("#") Then Continue For
            Dim f = line.Split(";"c)
            m_packs.Add(New Pack With {.ProductCode = f(0), .Serial = f(1), .Lot = f(2), .Expiry = f(3), .Pzn = f(4)})
        Next
    End Sub

    Public Function Handle(req As HttpsRequest) As HttpsResponse
        Dim p = req.Path.TrimEnd("/"c).Split("/"c)
        If req.Method = "POST" AndAlso req.Path.EndsWith("/protocol/openid-connect/token") Then
            If p.Length = 7 AndAlso p(1) = "auth" AndAlso p(2) = "realms" AndAlso (p(3) = "entity" OrElse p(3) = "testentity") Then Return Token(req)
        ElseIf req.Method = "GET" AndAlso p.Length = 6 AndAlso p(1) = "api" AndAlso p(2) = "users" AndAlso p(4) = "certificates" Then
            Return Certificate(p(3), p(5), req)
        ElseIf p.Length >= 3 AndAlso p(1) = "api" Then
            Dim user = BearerUser(req)
            If user Is Nothing Then Return Result(401, "SP-801", "Unberechtigter Zugriff: kein gültiges Token")
            If req.Method = "GET" AndAlso req.Path = "/api/handlings/actualdate" Then
                Return Json(200, New JObject(New JProperty("dat", m_handlingDate.ToString("yyyy-MM-dd"))).ToString())
            ElseIf req.Method = "GET" AndAlso req.Path = "/api/handlings" Then
                Return Json(200, m_handlings.ToString())
            ElseIf p.Length = 6 AndAlso p(2) = "products" AndAlso p(4) = "packs" Then
                SyncLock m_packs
                    Return PackCall(req, p(3), p(5), user)
                End SyncLock
            End If
        End If
        Return Result(404, "SP-100", "Unbekannter Aufruf " & req.Method & " " & req.Path)
    End Function

    Private Function Token(req As HttpsRequest) As HttpsResponse
        Dim form = req.Body.Split("&"c).Select(Function(x) x.Split("="c)).Where(Function(x) x.Length = 2).ToDictionary(Function(x) Uri.UnescapeDataString(x(0)), Function(x) Uri.UnescapeDataString(x(1)))
        If Not form.ContainsKey("grant_type") OrElse form("grant_type") <> "password" OrElse Not form.ContainsKey("client_id") OrElse form("client_id") <> "securPharm" Then
            Return Json(400, "{""error"":""invalid_request""}")
        End If
        Dim user = KnownUser(req.ClientCertificate)
        If user Is Nothing Then Return Json(401, "{""error"":""invalid_client"",""error_description"":""client certificate missing or unknown""}")
        Dim access = Guid.NewGuid().ToString("N")
        SyncLock m_sessions
            m_sessions(access) = New Session With {.User = user, .ValidUntil = Date.Now.AddSeconds(TokenLifetime)}
        End SyncLock
        Return Json(200, New JObject(
            New JProperty("access_token", access),
            New JProperty("expires_in", TokenLifetime),
            New JProperty("refresh_expires_in", 1800),
            New JProperty("refresh_token", Guid.NewGuid().ToString("N")),
            New JProperty("token_type", "bearer"),
            New JProperty("not-before-policy", 0),
            New JProperty("session_state", Guid.NewGuid().ToString())).ToString())
    End Function

    ''' <summary>The user whose held certificate (users folder, id.crt) the client presented.</summary>
    Private Function KnownUser(cert As X509Certificate2) As String
        If cert Is Nothing Then Return Nothing
        For Each crt In Directory.GetFiles(m_usersFolder, "*.crt")
            If New X509Certificate2(crt).Thumbprint = cert.Thumbprint Then Return Path.GetFileNameWithoutExtension(crt)
        Next
        Return Nothing
    End Function

    Private Function BearerUser(req As HttpsRequest) As String
        Dim auth As String = Nothing
        If Not req.Headers.TryGetValue("Authorization", auth) OrElse Not auth.StartsWith("Bearer ") Then Return Nothing
        Dim s As Session = Nothing
        SyncLock m_sessions
            If m_sessions.TryGetValue(auth.Substring(7).Trim(), s) AndAlso s.ValidUntil > Date.Now Then Return s.User
        End SyncLock
        Return Nothing
    End Function

    Private Function Certificate(id As String, file As String, req As HttpsRequest) As HttpsResponse
        Dim p12 = Path.Combine(m_usersFolder, id & ".p12")
        If file <> id & ".p12" OrElse Not IO.File.Exists(p12) Then Return Result(404, "SP-100", "Zertifikat unbekannt")
        Dim otp As String = ""
        req.Query.TryGetValue("otp", otp)
        Dim bytes = IO.File.ReadAllBytes(p12)
        Try
            ' The one-time password is the one that opens the held certificate.
            Dim unused = New X509Certificate2(bytes, otp)
        Catch ex As Exception
            Return Result(403, "SP-803", "Einmalpasswort falsch")
        End Try
        Return New HttpsResponse With {.ContentType = "application/octet-stream", .Data = bytes}
    End Function

    Private Function PackCall(req As HttpsRequest, productCode As String, serialB64 As String, user As String) As HttpsResponse
        Dim q = req.Query
        Dim ctx = Value(q, "ctx"), lot = Base64UrlDecode(Value(q, "lot")), exp = Value(q, "exp"), pcs = Value(q, "pcs")
        Dim serial = Base64UrlDecode(serialB64)
        Dim tx As New JObject(New JProperty("ctx", ctx), New JProperty("stx", Guid.NewGuid().ToString()))
        Dim g As Guid
        If Not Guid.TryParse(ctx, g) Then Return Result(400, "SP-200", "ClientTransaktionsID nicht valide", tx)
        If Value(q, "sid") = "" Then Return Result(401, "SP-804", "Client-Software-Key fehlt", tx)
        If pcs <> "PPN" AndAlso pcs <> "GTIN" Then Return Result(400, "SP-230", "Ungültiges Kodierungsschema", tx)
        If serial Is Nothing Then Return Result(400, "SP-221", "Seriennummer nicht valide", tx)
        If lot Is Nothing Then Return Result(400, "SP-211", "Chargennummer nicht valide", tx)
        If Not m_packs.Any(Function(x) x.ProductCode = productCode) Then Return Result(404, "SP-101", "Produktcode nicht verfügbar", tx)
        Dim pack = m_packs.FirstOrDefault(Function(x) x.ProductCode = productCode AndAlso x.Serial = serial)
        If pack Is Nothing Then Return Result(404, "SP-102", "Seriennummer nicht gefunden", tx)
        If lot <> pack.Lot Then Return Result(400, "SP-212", "Chargennummer weicht ab", tx, pack)
        If exp <> pack.Expiry Then Return Result(400, "SP-216", "Verfallsdatum weicht ab", tx, pack)

        If req.Method = "GET" Then Return Result(200, "SP-001", "Verifikation erfolgreich", tx, pack)
        If req.Method <> "PUT" Then Return Result(405, "SP-100", "Methode nicht erlaubt", tx)
        Dim act = Value(q, "act")
        Select Case act
            Case "DISPENSE", "DESTROY"
                If pack.State <> "ACTIVE" Then Return Result(400, "SP-201", "Packung bereits als inaktiv markiert", tx, pack)
                pack.State = "INACTIVE"
                pack.Reasons = New List(Of String) From {If(act = "DISPENSE", "DISPENSED", "DESTROYED")}
                pack.DecommissionTx = tx("stx").Value(Of String)()
                pack.DecommissionUser = user
            Case "UNDO_DISPENSE"
                If pack.DecommissionTx Is Nothing OrElse Value(q, "reftx") <> pack.DecommissionTx OrElse Not pack.Reasons.Contains("DISPENSED") Then
                    Return Result(400, "SP-255", "Referenz-Transaktions-ID fehlt oder ungültig", tx, pack)
                End If
                If pack.DecommissionUser <> user Then Return Result(400, "SP-254", "DecommissionAction durch anderen Benutzer", tx, pack)
                pack.State = "ACTIVE"
                pack.Reasons = New List(Of String)
                pack.DecommissionTx = Nothing
            Case Else
                Return Result(400, "SP-251", "DecommissionAction nicht zulässig", tx, pack)
        End Select
        Return Result(200, "SP-002", "DecommissionAction erfolgreich", tx, pack)
    End Function

    Private Shared Function Value(q As Dictionary(Of String, String), name As String) As String
        Dim v As String = ""
        Return If(q.TryGetValue(name, v), v, "")
    End Function

    ''' <summary>Unpadded base64url, as the client sends serial number and lot; Nothing if it is none.</summary>
    Private Shared Function Base64UrlDecode(s As String) As String
        Try
            Dim b = s.Replace("-"c, "+"c).Replace("_"c, "/"c)
            b &= New String("="c, (4 - b.Length Mod 4) Mod 4)
            Return Text.Encoding.UTF8.GetString(Convert.FromBase64String(b))
        Catch ex As FormatException
            Return Nothing
        End Try
    End Function

    Private Shared Function Result(status As Integer, code As String, message As String, Optional tx As JObject = Nothing, Optional pack As Pack = Nothing) As HttpsResponse
        Dim o As New JObject(New JProperty("res", New JObject(New JProperty("cod", code), New JProperty("mes", message))))
        If tx IsNot Nothing Then o.Add("tx", tx)
        If pack IsNot Nothing Then
            o.Add("prod", New JObject(New JProperty("pc", pack.ProductCode), New JProperty("lot", pack.Lot), New JProperty("exp", pack.Expiry), New JProperty("nhrn", pack.Pzn)))
            o.Add("pack", New JObject(New JProperty("sn", pack.Serial), New JProperty("state", pack.State), New JProperty("reasons", New JArray(pack.Reasons))))
        End If
        Return Json(status, o.ToString())
    End Function

    Private Shared Function Json(status As Integer, body As String) As HttpsResponse
        Return New HttpsResponse With {.Status = status, .ContentType = "application/json", .Body = body}
    End Function
End Class
