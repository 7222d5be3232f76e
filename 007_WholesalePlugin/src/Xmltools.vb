' Reads and builds the request and response XML: typed value readers, ID key/value lists under
' /Request/ID, the Return and ReturnMessage fields of responses, user credentials, and conversions
' between XmlDocument and LINQ to XML types. Every typed reader goes through GetValue, which takes
' the text of a node's first child, and each turns its own failures into a fallback value.
' SetIdValue appends ID elements and the Get methods read the first one whose Key matches.
' Overloads taking a string load a new XmlDocument and pass it to the XmlDocument overload.
Imports System.Xml
Imports JALRERA.Common
Imports System.Linq
Imports System.Xml.Linq

Public Class Xmltools

  ''' <summary>
  ''' Response template with {0} for Return and {1} for ReturnMessage, to be filled by
  ''' String.Format.
  ''' </summary>
  Private Shared BaseXML As String = _
          New XDocument(New XDeclaration("1.0", "utf-8", Nothing),
             New XElement(XName.Get("Response", ""),
                 New XElement(XName.Get("Return", ""), "{0}"),
                 New XElement(XName.Get("ReturnMessage", ""), "{1}")
                 )
          ).ToString()

  Public Shared Function GetAttrib(elem As XmlElement, name As String, Optional defaultValue As String = Nothing) As String
    Dim att As XmlAttribute = elem.Attributes(name)
    If att IsNot Nothing Then
      Return att.Value
    Else
      Return defaultValue
    End If
  End Function

  ''' <summary>
  ''' Only the first child is read, so an element whose first child is another element yields
  ''' Nothing. An empty defaultValue is never applied, so the result can be Nothing rather than "".
  ''' </summary>
  Public Shared Function GetValue(node As XmlNode, Optional defaultValue As String = "") As String
    Dim result As String = Nothing

    Try
      If node IsNot Nothing AndAlso node.FirstChild IsNot Nothing Then
        result = node.FirstChild.Value
      End If
    Catch ex As Exception
      result = Nothing
    End Try

    If String.IsNullOrEmpty(result) And Not String.IsNullOrEmpty(defaultValue) Then
      result = defaultValue
    End If
    Return result
  End Function

  Public Shared Function GetValueDate(node As XmlNode) As Nullable(Of DateTime)
    Dim result As Nullable(Of DateTime) = Nothing
    Try
      If node IsNot Nothing Then
        result = XmlConvert.ToDateTime(GetValue(node), XmlDateTimeSerializationMode.Local)
        ' The minimum DateTime counts as missing, and empty or malformed text also gives Nothing.
        If DateTime.MinValue.Equals(result) Then
          result = Nothing
        End If
      End If
    Catch ex As Exception
      result = Nothing
    End Try
    Return result
  End Function

  ''' <summary>
  ''' Empty text makes ToInt32 throw, so "42" gives 42 while "" or "4.2" give nVal.
  ''' </summary>
  Public Shared Function GetValueInt(node As XmlNode, Optional nVal As Integer = 0) As Integer
    Dim result As Integer = nVal
    Try
      If node IsNot Nothing Then
        result = XmlConvert.ToInt32(GetValue(node))
      End If
    Catch ex As Exception
      result = nVal
    End Try
    Return result
  End Function

  ''' <summary>
  ''' Empty text and values outside the Long range both return vorgabe.
  ''' </summary>
  Public Shared Function GetValueLongVorgabe(node As XmlNode, vorgabe As Long) As Long
    Dim result As Long = vorgabe
    Dim sValue As String = GetValue(node)
    If Not String.IsNullOrEmpty(sValue) Then
      Try
        result = XmlConvert.ToInt64(sValue)
      Catch ex As Exception
        result = vorgabe
      End Try
    Else
      result = vorgabe
    End If
    Return result
  End Function

  Public Shared Function GetValueDecimal(node As XmlNode) As Decimal
    Dim result As Decimal = Nothing
    Try
      Dim sValue As String = GetValue(node)
      If sValue <> "" Then
        ' XmlConvert accepts only a dot as the decimal separator, so "12,50" becomes "12.50" and
        ' gives 12.50. Any failure returns 0.
        sValue = sValue.Replace(",", ".")
        result = XmlConvert.ToDecimal(sValue)
      End If
    Catch ex As Exception
      result = Nothing
    End Try
    Return result
  End Function

  ''' <summary>
  ''' Unlike GetValueDecimal, missing, blank or unparsable text gives Nothing instead of 0. When
  ''' GetValue returns Nothing, Trim throws and the catch also returns Nothing.
  ''' </summary>
  Public Shared Function GetValueNullableDecimal(node As XmlNode) As Nullable(Of Decimal)
    Try
      Dim sValue As String = GetValue(node)
      If (sValue.Trim() <> "") Then
        sValue = sValue.Replace(",", ".")
        sValue = sValue.Trim()

        Return XmlConvert.ToDecimal(sValue)
      Else
        Return Nothing
      End If
    Catch ex As Exception
      Return Nothing
    End Try
  End Function

  ''' <summary>
  ''' XmlConvert.ToBoolean accepts only "true", "false", "1" and "0", so "TRUE" falls back to
  ''' Original, and a Nothing Original counts as False.
  ''' </summary>
  Public Shared Function GetValueBoolean(node As XmlNode, Original As [Boolean]?) As Boolean
    Try
      If (node Is Nothing) Then
        Return Original.GetValueOrDefault()
      End If

      Return XmlConvert.ToBoolean(GetValue(node))
    Catch ex As Exception
      Return Original.GetValueOrDefault()
    End Try
  End Function

  Public Shared Function GetValueBoolean(node As XmlNode) As Boolean
    Try
      If (node Is Nothing) Then
        Return False
      End If

      Return XmlConvert.ToBoolean(GetValue(node))
    Catch ex As Exception
      Return False
    End Try
  End Function

  ''' <summary>
  ''' The stylesheet is compiled again on every call, and the transform output is returned as a
  ''' string.
  ''' </summary>
  Public Shared Function PerformXSLTransform(doc As XmlDocument, XSLLocation As System.IO.Stream) As String
    '1. Load the XSL File  
    Dim xslReader As XmlReader = XmlReader.Create(XSLLocation)

    '2.Create the Compiled Tranform object  
    Dim xslt As Xsl.XslCompiledTransform = New Xsl.XslCompiledTransform()
    Dim stringWriter As New System.Text.StringBuilder
    Dim writer As XmlWriter
    writer = XmlWriter.Create(stringWriter)

    '3. Load the Style Sheet  
    xslt.Load(xslReader)
    '4. Xpath navigable for source xml  
    xslt.Transform(doc, writer)
    xslt = Nothing
    'result:
    Dim resultString As String = stringWriter.ToString()

    writer.Close()
    xslReader.Close()
    Return resultString


  End Function

  Public Shared Function ToXMLString(doc As XmlDocument) As String
    Dim sw As New System.IO.StringWriter
    Dim xw As New XmlTextWriter(sw)
    doc.WriteTo(xw)
    Dim xmlOUT = sw.ToString
    xw.Close()
    xw = Nothing
    sw = Nothing
    Return xmlOUT
  End Function

  ''' <summary>
  ''' On a parse failure an empty XmlDocument is still returned, so callers must check ok.
  ''' </summary>
  Public Shared Function ToXMLDocument(message As String, ByRef ok As Boolean) As XmlDocument
    Dim doc As New XmlDocument()
    Try
      doc.LoadXml(message)
      ok = True
    Catch ex As Exception
      ' In VB, = Nothing is also true for "", so both null and empty messages are logged with the
      ' replacement text.
      If message = Nothing Then
        message = TM.Text("Leer", Nothing)
      End If
      Log.ErrorFormat(TM.Text("WS.XmlNotValidInfo", Nothing), ex.Message, message)
      ok = False
    End Try
    Return doc
  End Function

  ''' <summary>
  ''' Tries the unqualified path first, then the x-prefixed Request/Type anywhere in the document.
  ''' Returns the literal "undefinded" when neither path has text.
  ''' </summary>
  Public Shared Function GetRequestType(xml As XmlDocument) As String
    Dim nmsMngr As XmlNamespaceManager = New XmlNamespaceManager(xml.NameTable)
    nmsMngr.AddNamespace("x", "http://www.obbetor.de")

    Dim node As XmlNode = xml.SelectSingleNode("/Request/Type")
    If node Is Nothing Then
      node = xml.SelectSingleNode("//x:Request/x:Type", nmsMngr)
    End If

    If node IsNot Nothing AndAlso node.FirstChild IsNot Nothing Then
      Return node.FirstChild.Value
    Else
      Return "undefinded"
    End If
  End Function

  Public Shared Function GetRequestHTML(xml As XmlDocument) As Boolean
    Dim node As XmlNode = xml.SelectSingleNode("/Request/HTML")
    If node IsNot Nothing Then
      ' Only the exact text "TRUE" counts as true.
      Return (node.FirstChild.Value = "TRUE")
    Else
      Return False
    End If
  End Function

  ''' <summary>
  ''' An ID without Value text maps to "", an ID without Key text is skipped, and a repeated key
  ''' keeps its last value. StringDictionary keys ignore case, so "Abc" and "abc" share one entry.
  ''' </summary>
  Public Shared Function GetIdMap(xml As XmlDocument) As Specialized.StringDictionary
    Dim nodes As XmlNodeList = xml.SelectNodes("/Request/ID")
    Dim result As New Specialized.StringDictionary
    For Each node As XmlNode In nodes
      Dim value As String = ""
      Try
        value = node("Value").FirstChild.Value
      Catch ex As Exception
      End Try

      Try
        result(node("Key").FirstChild.Value) = value
      Catch ex As Exception
      End Try
    Next
    Return result
  End Function

  Public Shared Function ToXMLDocument(xdoc As XDocument) As XmlDocument
    Dim xmldoc As New XmlDocument()
    xmldoc.Load(xdoc.CreateReader())
    Return xmldoc
  End Function

  Public Shared Function ToXDocument(xmldoc As XmlDocument) As XDocument
    Dim xdoc As XDocument = XDocument.Load(xmldoc.CreateNavigator().ReadSubtree())
    Return xdoc
  End Function

  Public Shared Function ToXmlElement(xelement As XElement) As XmlElement
    ' ReadNode places the element in a new throwaway XmlDocument, so the result must be imported
    ' before it is appended to another document.
    Dim xmlElem As XmlElement = TryCast(New XmlDocument().ReadNode(xelement.CreateReader()), XmlElement)
    Return xmlElem
  End Function

  Public Shared Function ToXElement(xmlelement As XmlElement) As XElement
    Dim xElement As XElement = XElement.Load(xmlelement.CreateNavigator().ReadSubtree())
    Return xElement
  End Function

  ''' <summary>
  ''' Values are joined in document order. For example, 10, a missing value and 30 give "10//30",
  ''' and no IDs give "".
  ''' </summary>
  Public Shared Function GetIdValueString(xml As XmlDocument) As String
    Dim result As String = ""

    Try
      Dim nodes As XmlNodeList = xml.SelectNodes("/Request/ID")
      For Each node As XmlNode In nodes
        If result <> "" Then
          result = result & "/"
        End If

        Dim val As String
        Try
          val = node("Value").FirstChild.Value
        Catch ex As Exception
          val = ""
        End Try

        result = result & val
      Next
    Catch ex As Exception
    End Try

    Return result
  End Function

  ''' <summary>
  ''' With duplicate keys only the first ID is ever returned. Returns Nothing when no key matches.
  ''' </summary>
  Public Shared Function GetIDValue(xml As XmlDocument, key As String) As String
    Dim result As String = Nothing
    Dim nodes As XmlNodeList = xml.SelectNodes("/Request/ID")

    For Each node As XmlNode In nodes
      If GetValue(node("Key")) = key Then
        result = GetValue(node("Value"))
        Exit For
      End If
    Next

    Return result
  End Function

  Public Shared Function GetIDValueLong(xml As XmlDocument, key As String) As Long
    Dim result As String = Nothing
    Try
      Dim nodes As XmlNodeList = xml.SelectNodes("/Request/ID")
      For Each node As XmlNode In nodes
        If GetValue(node("Key")) = key Then
          result = GetValue(node("Value"))
          Exit For
        End If
      Next

      ' A missing key, empty or non-numeric text, and numbers outside the Long range all return 0,
      ' the same as a stored "0".
      If result <> "" AndAlso IsNumeric(result) Then
        Return CLng(result)
      End If
    Catch ex As Exception
    End Try

    Return 0
  End Function

  ''' <summary>
  ''' Same lookup as GetIDValue but under /Response/Request/ID. It returns "" rather than Nothing
  ''' when nothing matches, and logged errors also give "".
  ''' </summary>
  Public Shared Function GetResponseIDValue(xml As XmlDocument, key As String) As String
    Dim result As String = ""
    Try
      Dim nodes As XmlNodeList = xml.SelectNodes("/Response/Request/ID")
      If (nodes Is Nothing) Then
        Log.Warn("GetResponseIDValue: /Response/Request/ID not found.", "", "")
        Return result
      End If
      For Each node As XmlNode In nodes
        If GetValue(node("Key")) = key Then
          result = GetValue(node("Value"))
          Exit For
        End If
      Next
    Catch ex As Exception
      Log.Error(ex, LogHelpers.CurrentMethod(), "")
    End Try
    Return result
  End Function


  ''' <summary>
  ''' Always appends a new ID, even when the key already exists, so GetIDValue keeps returning the
  ''' older value. The new elements get no namespace, even under a namespaced Request. Returns False
  ''' when there is no Request.
  ''' </summary>
  Public Shared Function SetIdValue(xml As XmlDocument, key As String, value As String) As Boolean
    Dim result As Boolean = False

    Dim nmsMngr As XmlNamespaceManager = New XmlNamespaceManager(xml.NameTable)
    nmsMngr.AddNamespace("x", "http://www.obbetor.de")

    Dim parent As XmlNode = xml.SelectSingleNode("/Request")
    If parent Is Nothing Then
      parent = xml.SelectSingleNode("//x:Request", nmsMngr)
    End If

    If parent IsNot Nothing Then
      Try
        Dim newIDPartner As XmlElement = xml.CreateElement("ID")
        Dim newKeyItem As XmlElement = xml.CreateElement("Key")
        newKeyItem.InnerText = key
        Dim newValueItem As XmlElement = xml.CreateElement("Value")
        newValueItem.InnerText = value

        newIDPartner.AppendChild(newKeyItem)
        newIDPartner.AppendChild(newValueItem)
        parent.AppendChild(newIDPartner)
        result = True

      Catch ex As Exception
        Log.Info(ex.Message)
        result = False
      End Try
    End If

    Return result
  End Function

  Public Shared Function GetResponseReturnValue(sXml As String) As Long
    Try
      Dim doc As New XmlDocument
      doc.LoadXml(sXml)
      Return GetResponseReturnValue(doc)
    Catch
    End Try

    ' -1 here means the string was not well-formed XML.
    Return -1
  End Function

  ''' <summary>
  ''' Returns -1 when the Return element is absent, and 0 when its text is empty or not numeric.
  ''' </summary>
  Public Shared Function GetResponseReturnValue(xml As XmlDocument) As Long
    Try
      Dim node As XmlNode = xml.SelectSingleNode("/Response/Return")
      If node IsNot Nothing Then
        Return CLng(node.FirstChild.Value)
      Else
        Return -1
      End If
    Catch ex As Exception
    End Try
    Return 0
  End Function

  Public Shared Function GetResponseReturnMessage(sXml As String) As String
    Try
      Dim doc As New XmlDocument
      doc.LoadXml(sXml)
      Return GetResponseReturnMessage(doc)
    Catch ex As Exception
    End Try

    ' An unparsable string gives "", unlike the overload below, which gives fixed text.
    Return ""
  End Function

  ''' <summary>
  ''' An empty ReturnMessage element makes FirstChild throw and also ends in the fixed fallback
  ''' text.
  ''' </summary>
  Public Shared Function GetResponseReturnMessage(xml As XmlDocument) As String
    Try
      Dim node As XmlNode = xml.SelectSingleNode("/Response/ReturnMessage")
      If node IsNot Nothing Then
        Return node.FirstChild.Value
      End If
    Catch ex As Exception
    End Try

    Return "Unbekannter Fehler!"
  End Function

  ''' <summary>
  ''' The relative paths start at the document node, so they match the root Request element. An
  ''' existing User has the text of its login and password children overwritten. Otherwise a new
  ''' User is appended, and without a Request nothing changes.
  ''' </summary>
  Public Shared Sub ChangeUserValue(xml As XmlDocument, login As String, pwd As String)
    Dim user As XmlNode = xml.SelectSingleNode("Request/User")
    If user IsNot Nothing Then
      user("login").FirstChild.Value = login
      user("password").FirstChild.Value = pwd
    Else
      Dim request As XmlNode = xml.SelectSingleNode("Request")
      If request IsNot Nothing Then
        Dim xUser As XmlElement = xml.CreateElement("User")
        Dim xLogin As XmlElement = xml.CreateElement("login")
        xLogin.InnerText = login
        Dim xPassword As XmlElement = xml.CreateElement("password")
        xPassword.InnerText = pwd

        xUser.AppendChild(xLogin)
        xUser.AppendChild(xPassword)
        request.AppendChild(xUser)
      End If
    End If
  End Sub

  Public Shared Function ResultErrorXml(sType As String, sPartnerType As String, sErrorDetail As String) As String
    ' The declaration is prepended by hand because XDocument.ToString never writes one.
    Dim defCodePage As String = "<?xml version=""1.0"" encoding=""UTF-8""?>" & vbCrLf
    Dim errXmlDoc As New XDocument(
      New XElement(XName.Get("Response", ""),
        New XElement(XName.Get("Result", ""), "Error"),
        New XElement(XName.Get("Type", ""), sType),
        New XElement(XName.Get("PartnerType", ""), sPartnerType),
        New XElement(XName.Get("ErrorDetail", ""), sErrorDetail)
      )
    )
    Dim rez As String = defCodePage & errXmlDoc.ToString

    ' Every error response is logged with the partner type before it is returned.
    Log.Error(rez, sPartnerType, "")

    Return rez
  End Function


End Class
