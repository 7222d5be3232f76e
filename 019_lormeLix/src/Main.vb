' Sets up and starts an HTTP(S) proxy test server from settings in an XML parameter file, which is
' created with defaults if it does not exist. RunProxyTest reads the settings into local strings
' and flags and copies them onto the shared HTTPProxyServer.ProxyServer.Server object. It then
' starts that server and blocks on console input while the server runs. Main stops the server once
' RunProxyTest returns. The two extension functions pull an element's text or a boolean flag out
' of an XmlNode, treating a missing element as empty or False.
Imports System.Xml
Imports System.Xml.Linq
Imports JALRERA.Common

Module Main
    Sub Main()
        RunProxyTest()
        ' Stop is called on every return from RunProxyTest, including the early exit when the
        ' parameter file could not be read.
        HTTPProxyServer.ProxyServer.Server.Stop()
    End Sub

    <STAThread>
    Sub RunProxyTest()
        Dim HttpProxyPort As String = ""
        Dim RemotePort As String = ""
        Dim RemoteSite As String = ""
        Dim OnSiteProxyServerAddress As String = ""
        Dim OnSiteProxyServerPort As String = ""
        Dim OnSiteProxyServerUser As String = ""
        Dim OnSiteProxyServerPwd As String = ""

        Dim CertFile As String = ""

        Dim DumpHeaders As Boolean
        Dim DumpPostData As Boolean
        Dim DumpResponseData As Boolean
        Dim ForceCaching As Boolean



        ' A relative path, so the file is looked for and created in the process's current working
        ' directory.
        Dim paramfile As String = "lormeLixParam.xml"

        Console.WriteLine("lormeLix")
        Console.WriteLine("(c) {0} OBBETOR.DE ", Now.Year)
        Console.WriteLine()
        Try
            ' A missing parameter file is first written with the defaults, then read like any other.
            If Not System.IO.File.Exists(paramfile) Then
                Dim paramXml As String
                ' This root name must match the tag searched for when the file is read back below,
                ' or none of the defaults are picked up.
                Dim root As New XElement("sqAmdProxyTest")
                paramXml = "<?xml version=""1.0"" encoding=""utf-8"" ?>" + vbCrLf
                root.Add(New XElement("HttpProxyPort", "8081"))
                root.Add(New XElement("RemotePort", "443"))
                root.Add(New XElement("RemoteSite", "https://webapo-pilot.example/"))

                root.Add(New XElement("DumpHeaders", "True"))
                root.Add(New XElement("DumpPostData", "True"))
                root.Add(New XElement("DumpResponseData", "False"))
                root.Add(New XElement("ForceCaching", "False"))

                root.Add(New XElement("CertFile", ""))

                root.Add(New XElement("OnSiteProxyServerAddress", ""))
                root.Add(New XElement("OnSiteProxyServerPort", ""))
                root.Add(New XElement("OnSiteProxyServerUser", ""))
                root.Add(New XElement("OnSiteProxyServerPwd", ""))


                paramXml += root.ToString
                My.Computer.FileSystem.WriteAllText(paramfile, paramXml, False)
            End If
            If System.IO.File.Exists(paramfile) Then
                Dim doc As New XmlDocument
                Dim nodelist As XmlNodeList
                Dim node As XmlNode
                doc.Load(paramfile)
                nodelist = doc.GetElementsByTagName("sqAmdProxyTest")
                ' With no matching root, or more than one, every setting keeps its empty or False
                ' value; CInt("") below then throws, and that exception is logged by the second
                ' Catch.
                If nodelist.Count = 1 Then
                    node = nodelist.Item(0)
                    HttpProxyPort = node.InnerValue("HttpProxyPort")
                    RemotePort = node.InnerValue("RemotePort")
                    RemoteSite = node.InnerValue("RemoteSite")
                    CertFile = node.InnerValue("CertFile")

                    ' BoolValue turns "True", "true" or "1" into True; a missing element or any
                    ' other text gives False.
                    DumpHeaders = node.BoolValue("DumpHeaders")
                    DumpPostData = node.BoolValue("DumpPostData")
                    DumpResponseData = node.BoolValue("DumpResponseData")
                    ForceCaching = node.BoolValue("ForceCaching")

                    OnSiteProxyServerAddress = node.InnerValue("OnSiteProxyServerAddress")
                    OnSiteProxyServerPort = node.InnerValue("OnSiteProxyServerPort")
                    OnSiteProxyServerUser = node.InnerValue("OnSiteProxyServerUser")
                    OnSiteProxyServerPwd = node.InnerValue("OnSiteProxyServerPwd")
                End If
            End If
        Catch ex As Exception
            ' Any failure creating, loading or parsing the file is logged, and the server is left
            ' unconfigured and not started.
            Log.Exception(ex)
            Exit Sub
        End Try

        Try
            HTTPProxyServer.ProxyServer.Server.ListeningPort = CInt(HttpProxyPort)
            HTTPProxyServer.ProxyServer.Server.RemotePort = CInt(RemotePort)
            HTTPProxyServer.ProxyServer.Server.RemoteSite = RemoteSite

            HTTPProxyServer.ProxyServer.Server.CertificateFile = CertFile


            HTTPProxyServer.ProxyServer.Server.DumpHeaders = DumpHeaders
            HTTPProxyServer.ProxyServer.Server.DumpPostData = DumpPostData
            HTTPProxyServer.ProxyServer.Server.DumpResponseData = DumpResponseData
            HTTPProxyServer.ProxyServer.Server.ForceCaching = CStr(ForceCaching)

            HTTPProxyServer.ProxyServer.Server.OnSiteProxyServerAddress = OnSiteProxyServerAddress
            ' An empty port leaves the server's own OnSiteProxyServerPort untouched; any other
            ' text must convert with CInt or the whole setup fails into the Catch.
            If OnSiteProxyServerPort <> "" Then
                HTTPProxyServer.ProxyServer.Server.OnSiteProxyServerPort = CInt(OnSiteProxyServerPort)
            End If
            HTTPProxyServer.ProxyServer.Server.OnSiteProxyServerUser = OnSiteProxyServerUser
            HTTPProxyServer.ProxyServer.Server.OnSiteProxyServerPwd = OnSiteProxyServerPwd

            ' When Start returns False, nothing is printed and the method falls through to return,
            ' so Main stops the server right away.
            If HTTPProxyServer.ProxyServer.Server.Start Then
                Console.WriteLine("LfAmdb HTTP(s)-ProxyServer Test started {0}:{1}", HTTPProxyServer.ProxyServer.Server.ListeningIPInterface, HTTPProxyServer.ProxyServer.Server.ListeningPort)
                ' Blocks the main thread so the proxy keeps running until Enter is pressed.
                Console.ReadLine()
            End If
        Catch ex As Exception
            Log.Exception(ex)

        End Try

        Return

    End Sub
End Module

Public Module XmlExtenstions
    <Runtime.CompilerServices.Extension>
    Public Function InnerValue(ByVal node As XmlNode, ByVal tag As String) As String
        If node IsNot Nothing Then
            If node.Item(tag) IsNot Nothing Then
                If node.Item(tag).FirstChild IsNot Nothing Then
                    Return node.Item(tag).FirstChild.Value
                End If
            End If
        End If
        Return ""
    End Function
    <Runtime.CompilerServices.Extension>
    Public Function BoolValue(ByVal node As XmlNode, ByVal tag As String) As Boolean
        ' The comparison ignores case only for the word true; for "TRUE" the first test gives
        ' True, while "yes" or "0" give False.
        Return (InnerValue(node, tag).ToLower = "true") OrElse (InnerValue(node, tag) = "1")
    End Function
End Module
