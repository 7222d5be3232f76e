' Wraps a data-channel add-on object so that callers can store certificate settings and handling
' messages, look up notifications, check whether a pack may be decommissioned and report status,
' all as XML requests. Each request method writes a small document under a Request root, with a
' Type element naming the operation. It passes that document and Kommunikationspartner to
' zentenor.ExecuteSecurPharm, then reads the reply's Return/Status and copies reply fields into
' the request or response object it was given. The zentenor wrapper is the shared state:
' InitZentenor creates it from the mwi.ini file beside the assembly, and Notification sets it up
' again when it no longer responds. Integer results use the ConstReturn codes, and Boolean results
' mean success.
Imports System.Xml
Imports JALRERA.Common
Imports JALRERA.DataChannel.Common

''' <summary>
''' Builds XML requests with a Type element for the data-channel service and evaluates the
''' Return/Status of each reply. Every method except InitZentenor and GetConfig needs InitZentenor to have
''' succeeded first.
''' </summary>
Public Class SecurPharmDB

  ''' <summary>
  ''' Result codes returned by the Integer methods; Ok (1) is also what each ExecuteSecurPharm
  ''' result is compared against to decide whether the call worked. The negative values mirror the
  ''' "-1" and "-2" texts that the reply's Allowed element can carry in SecurPharmAPI.
  ''' </summary>
  Public Enum ConstReturn
    Err = 0
    Ok = 1
    NotAllowed = 2
    NotificationAlreadyFinished = -1
    PpnInProgress = -2
  End Enum
  ''' <summary>
  ''' Node__ and Element__ constants are element names; Value__ constants are either Type values
  ''' that select the operation or texts compared with reply content.
  ''' </summary>
  Public Structure ConstXml
    Public Const Node__Certificate As String = "Certificate"
    Public Const Node__Message As String = "Message"
    Public Const Node__Return As String = "Return"
    Public Const Node__Request As String = "Request"
    Public Const Node__AuthenticateRequest As String = "AuthenticateRequest"
    Public Const Node__Response As String = "Response"
    Public Const Element__Action As String = "Action"
    Public Const Element__Allowed As String = "Allowed"
    Public Const Element__CertificateFile As String = "CertificateFile"
    Public Const Element__CertificateFileBase64 As String = "CertificateFileBase64"
    Public Const Element__CertificateTANCrypt As String = "CertificateTANCrypt"
    Public Const Element__CertificateValidFrom As String = "CertificateValidFrom"
    Public Const Element__CertificateValidTo As String = "CertificateValidTo"
    Public Const Element__Client As String = "Client"
    Public Const Element__ClientId As String = "ClientId"
    Public Const Element__Code As String = "Code"
    Public Const Element__CommPartner As String = "CommPartner"
    Public Const Element__Date As String = "Date"
    Public Const Element__ExpiryDate As String = "ExpiryDate"
    Public Const Element__ExpiryDateString As String = "ExpiryDateString"
    Public Const Element__HandlingMessageId As String = "HandlingMessageId"
    Public Const Element__HttpStatus As String = "HttpStatus"
    Public Const Element__Id As String = "Id"
    Public Const Element__LotNumber As String = "LotNumber"
    Public Const Element__Msg As String = "Msg"
    Public Const Element__PPN As String = "PPN"
    Public Const Element__ProcessingCount As String = "ProcessingCount"
    Public Const Element__PZN As String = "PZN"
    Public Const Element__Reason As String = "Reason"
    Public Const Element__SerialNumber As String = "SerialNumber"
    Public Const Element__Sno As String = "Sno"
    Public Const Element__SPPID As String = "SPPID"
    Public Const Element__Time As String = "Time"
    Public Const Element__State As String = "State"
    Public Const Element__Status As String = "Status"
    Public Const Element__Text As String = "Text"
    Public Const Element__TransClient As String = "TransClient"
    Public Const Element__TransServer As String = "TransServer"
    Public Const Element__Type As String = "Type"
    Public Const Element__Partner As String = "Partner"
    Public Const Element__Password As String = "Password"
    Public Const Element__User As String = "User"
    ''' <summary>
    ''' Status and Allowed texts in replies are compared exactly, so "False" or "TRUE" would not
    ''' match these lowercase values.
    ''' </summary>
    Public Const Value__false As String = "false"
    Public Const Value__true As String = "true"
    Public Const Value__Authenticate As String = "Authenticate"
    Public Const Value__HandlingMessage As String = "HandlingMessage"
    Public Const Value__HandlingMessage_MaxDate As String = "HandlingMessage_MaxDate"
    Public Const Value__InitCertificate As String = "InitCertificate"
    Public Const Value__IsAllowedDecommission As String = "IsAllowedDecommission"
    Public Const Value__Notification As String = "Notification"
    Public Const Value__RefTransactionServer As String = "RefTransactionServer"
    Public Const Value__SaveCertificate As String = "SaveCertificate"
    Public Const Value__SecurPharmAPI As String = "SecurPharmAPI"
    ''' <summary>
    ''' Compared as text with the reply's Allowed element in SecurPharmAPI and mapped onto
    ''' NotificationAlreadyFinished and PpnInProgress.
    ''' </summary>
    Public Const Value__StartAPI_NotificationAlreadyFinished As String = "-1"
    Public Const Value__StartAPI_PpnInProgress As String = "-2"
  End Structure
#Region "Variablen"
  ''' <summary>
  ''' Passed as the first argument of every ExecuteSecurPharm call, so it has to be set before any
  ''' request method runs.
  ''' </summary>
  Private m_Kommunikationspartner As String
  ''' <summary>
  ''' Created and initialized in InitZentenor; zentenor is taken from it.
  ''' </summary>
  Private zentenorAddOn As JALRERA.DataChannel.BRIRIRA.ZENTENOR3AddOn
  ''' <summary>
  ''' Target of every request; it stays Nothing until InitZentenor has run.
  ''' </summary>
  Private zentenor As JALRERA.DataChannel.BRIRIRA.AppDomain.ZENTENOR3AppDomainWrapper
  ''' <summary>Loggt Rückgabe wird an CPP anm Beispiel ISPExecute, ...</summary>
  Private m_logExecute As Boolean
#End Region
#Region "Properties"
  Public Property Kommunikationspartner() As String
    Get
      Return m_Kommunikationspartner
    End Get
    Set(Value As String)
      m_Kommunikationspartner = Value
    End Set
  End Property
  ''' <summary>
  ''' Exposes the same wrapper the request methods use, so callers can make their own calls on it;
  ''' it returns Nothing before InitZentenor.
  ''' </summary>
  ReadOnly Property ZentenorAppDomain As JALRERA.DataChannel.BRIRIRA.AppDomain.ZENTENOR3AppDomainWrapper
    Get
      Return zentenor
    End Get
  End Property
#End Region

#Region "Method"
  ''' <summary>
  ''' notwendig für IDS-Access?
  ''' </summary>
  Public Function InitZentenor() As Boolean
    ' An exception from the resolver setup, the add-on construction, InitDB or the IsAlive probe
    ' is logged and turns into False. The Boolean that IsAlive returns is not checked, so only a
    ' throw counts as failure.
    Try
      ' The resolver is registered before ZENTENOR3AddOn is created, so assemblies lying next to this
      ' plug-in can be found while it loads.
      AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf LoadFromSameFolder
      ' mwi.ini is looked up in the folder of this assembly, not the working directory; for
      ' example, a plug-in loaded from "plugins\x.dll" reads "plugins\mwi.ini".
      Dim path As String = System.IO.Path.Combine(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location), "mwi.ini")
      zentenorAddOn = New JALRERA.DataChannel.BRIRIRA.ZENTENOR3AddOn()
      zentenorAddOn.InitDB(path, "")
      ' From here on, every request goes through this wrapper rather than through the add-on
      ' object.
      zentenor = zentenorAddOn.BRIRIRA
      zentenor.IsAlive()
      Return True
    Catch ex As Exception
      ' The caller sees only False; the exception details go to the log.
      Log.Error(ex)
    End Try
    Return False
  End Function

  ''' <summary>
  ''' Resolves assemblies the runtime could not find by looking for a .dll with the same simple name
  ''' beside this plug-in. For args.Name "Foo, Version=…, Culture=neutral", AssemblyName.Name gives
  ''' "Foo", so the file tried is "&lt;plug-in folder&gt;\Foo.dll"; version and key are ignored.
  ''' </summary>
  Private Function LoadFromSameFolder(sender As Object, args As System.ResolveEventArgs) As System.Reflection.Assembly
    Dim folderPath As String = System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
    Dim assemblyPath As String = System.IO.Path.Combine(folderPath, New System.Reflection.AssemblyName(args.Name).Name + ".dll")
    ' Returning Nothing tells the runtime that this handler cannot supply the assembly, so the
    ' load goes on failing or is left to other handlers.
    If Not System.IO.File.Exists(assemblyPath) Then Return Nothing
    Dim assembly As System.Reflection.Assembly = System.Reflection.Assembly.LoadFrom(assemblyPath)
    Return assembly
  End Function

#Region "XmlRequest_Write..."
  ''' <summary>
  ''' The three writers differ only in the WriteValue overload. A DateTime is written in XML Schema
  ''' dateTime form and an Integer as invariant digits, so the text does not depend on the machine's
  ''' culture.
  ''' </summary>
  Private Sub XmlRequest_WriteElementDate(ByVal xw As System.Xml.XmlWriter, ByVal name As String, ByVal value As DateTime)
    xw.WriteStartElement(name)
    xw.WriteValue(value)
    xw.WriteEndElement()
  End Sub
  Private Sub XmlRequest_WriteElementInt(ByVal xw As System.Xml.XmlWriter, ByVal name As String, ByVal value As Integer)
    xw.WriteStartElement(name)
    xw.WriteValue(value)
    xw.WriteEndElement()
  End Sub
  ''' <summary>
  ''' Each helper writes exactly one element with text content; the caller owns the surrounding
  ''' Request or Certificate element.
  ''' </summary>
  Private Sub XmlRequest_WriteElementString(ByVal xw As System.Xml.XmlWriter, ByVal name As String, ByVal value As String)
    xw.WriteStartElement(name)
    xw.WriteValue(value)
    xw.WriteEndElement()
  End Sub
#End Region

  ''' <summary>
  ''' Übergibt beim Programmstart beim Star API werden dann die SSL-Zertifikate ins ZS-Verzeichnis geschrieben
  ''' </summary>
  Public Function GetConfig() As String
    ' Asks for the initial certificate data and hands back the raw reply. Neither
    ' ExecuteSecurPharm's result nor Return/Status is checked here, so the caller has to interpret
    ' the reply.
    Dim xmlResponse As String
    Dim result As String
    ' The XmlWriter is closed by the inner Using before writer.ToString is read, which flushes the
    ' buffered end tags into the string; every request method keeps this order.
    Using writer = New StringWriterUtf8
      Using xw = System.Xml.XmlWriter.Create(writer)
        xw.WriteStartDocument()
        xw.WriteStartElement(ConstXml.Node__Request)
        XmlRequest_WriteElementString(xw, ConstXml.Element__Type, ConstXml.Value__InitCertificate)
        xw.WriteEndElement()
        xw.WriteEndDocument()
      End Using
      result = writer.ToString
    End Using

    zentenor.ExecuteSecurPharm(Kommunikationspartner, result, xmlResponse)

    Return xmlResponse
  End Function
  ''' <summary>
  ''' Speichert Konfiguration
  ''' </summary>
  ''' <returns>0=Error, 1=OK</returns>
  Public Function SaveConfig(ByVal configList As List(Of SecurPharmConfig)) As Integer
    ' The function name holds Ok from the start, and only the explicit Return ConstReturn.Err
    ' paths change it, so falling off the end reports success.
    SaveConfig = ConstReturn.Ok

    ' Find returns Nothing when no entry is flagged SaveConfigDb, for example with an empty list
    ' or all flags False; then no request is sent and the result stays Ok.
    If IsNothing(configList.Find(Function(x) x.SaveConfigDb)) Then Exit Function

    Dim result As String
    Using writer = New StringWriterUtf8
      Using xw = System.Xml.XmlWriter.Create(writer)
        xw.WriteStartDocument()
        xw.WriteStartElement(ConstXml.Node__Request)
        XmlRequest_WriteElementString(xw, ConstXml.Element__Type, ConstXml.Value__SaveCertificate)

        ' Only flagged entries become Certificate elements, so one request can carry several
        ' certificates side by side.
        For Each config In configList
          If config.SaveConfigDb Then
            xw.WriteStartElement(ConstXml.Node__Certificate)
            XmlRequest_WriteElementInt(xw, ConstXml.Element__Id, config.Id)
            ' Only the file name is sent, so "certs\client.p12" becomes "client.p12"; the file
            ' content itself travels in CertificateFileBase64.
            XmlRequest_WriteElementString(xw, ConstXml.Element__CertificateFile, System.IO.Path.GetFileName(config.CertificateFile))
            XmlRequest_WriteElementString(xw, ConstXml.Element__CertificateFileBase64, config.CertificateBase64)
            XmlRequest_WriteElementString(xw, ConstXml.Element__CertificateTANCrypt, config.CertificateTANCrypt)
            XmlRequest_WriteElementDate(xw, ConstXml.Element__CertificateValidFrom, config.CertificateValidFrom)
            XmlRequest_WriteElementDate(xw, ConstXml.Element__CertificateValidTo, config.CertificateValidTo)
            xw.WriteEndElement()
          End If
        Next

        xw.WriteEndElement()

        xw.WriteEndDocument()
      End Using

      result = writer.ToString
    End Using

    Dim xmlResponse As String
    ' Err results from a failed ExecuteSecurPharm call or from a Return/Status text of "false",
    ' and any other Status text counts as success. Reading FirstChild.Value needs the reply to
    ' contain Return/Status with text.
    If zentenor.ExecuteSecurPharm(Kommunikationspartner, result, xmlResponse) = ConstReturn.Ok Then
      Dim myXml As XmlDocument = New XmlDocument()
      myXml.LoadXml(xmlResponse)
      If myXml.DocumentElement.SelectSingleNode(ConstXml.Node__Return + "/" + ConstXml.Element__Status).FirstChild.Value = ConstXml.Value__false Then
        Return ConstReturn.Err
      End If
    Else
      Return ConstReturn.Err
    End If
  End Function
  ''' <summary>
  ''' schreibt übergebene Handling-Message in die Datenbank. Schreibt nur wenn nicht schon vorhanden.
  ''' </summary>
  ''' <returns>0=Error, 1=OK</returns>
  Public Function HandlingMessage_Refresh(ByVal handlingMsg As SecurPharmHandlingMessage) As Integer
    ' Uses the same result pattern as SaveConfig: Ok unless the call fails or Return/Status is
    ' "false".
    HandlingMessage_Refresh = ConstReturn.Ok

    Dim result As String
    Using writer = New StringWriterUtf8
      Using xw = System.Xml.XmlWriter.Create(writer)
        xw.WriteStartDocument()
        xw.WriteStartElement(ConstXml.Node__Request)
        XmlRequest_WriteElementString(xw, ConstXml.Element__Type, ConstXml.Value__HandlingMessage)

        With handlingMsg

          ' Writes one Message element per entry, taken by index from 0 to GetCount - 1. With a
          ' count of 0 the loop is skipped and the request carries only the Type.
          For i = 0 To .GetCount - 1
            xw.WriteStartElement(ConstXml.Node__Message)
            XmlRequest_WriteElementString(xw, ConstXml.Element__Id, .GetId(i))
            XmlRequest_WriteElementString(xw, ConstXml.Element__Text, .GetText(i))
            xw.WriteEndElement()
          Next
        End With

        xw.WriteEndElement()
        xw.WriteEndDocument()
      End Using

      result = writer.ToString
    End Using

    Dim xmlResponse As String
    If zentenor.ExecuteSecurPharm(Kommunikationspartner, result, xmlResponse) = ConstReturn.Ok Then
      Dim myXml As XmlDocument = New XmlDocument()
      myXml.LoadXml(xmlResponse)
      If myXml.DocumentElement.SelectSingleNode(ConstXml.Node__Return + "/" + ConstXml.Element__Status).FirstChild.Value = ConstXml.Value__false Then
        Return ConstReturn.Err
      End If
    Else
      Return ConstReturn.Err
    End If
  End Function
  ''' <summary>
  ''' Liest maximales Datum der Handlingmessage
  ''' sollte aussortiert werden
  ''' </summary>
  ''' <returns>0=Error, 1=OK</returns>
  Public Function HandlingMessage_GetMaxDate(ByRef maxDate As DateTime) As Integer
    ' Returns Ok with maxDate set, or Err with maxDate left as the caller passed it.
    HandlingMessage_GetMaxDate = ConstReturn.Ok

    Dim result As String
    Using writer = New StringWriterUtf8
      Using xw = System.Xml.XmlWriter.Create(writer)
        xw.WriteStartDocument()
        xw.WriteStartElement(ConstXml.Node__Request)
        XmlRequest_WriteElementString(xw, ConstXml.Element__Type, ConstXml.Value__HandlingMessage_MaxDate)
        xw.WriteEndElement()
        xw.WriteEndDocument()
      End Using

      result = writer.ToString
    End Using

    Dim xmlResponse As String
    If zentenor.ExecuteSecurPharm(Kommunikationspartner, result, xmlResponse) = ConstReturn.Ok Then
      Dim myXml As XmlDocument = New XmlDocument()
      myXml.LoadXml(xmlResponse)

      With myXml.DocumentElement

        If .SelectSingleNode(ConstXml.Node__Return + "/" + ConstXml.Element__Status).FirstChild.Value = ConstXml.Value__false Then
          Return ConstReturn.Err
        Else
          ' Date is read as a direct child of the reply root and the element must exist. If it is
          ' empty, its FirstChild is Nothing and maxDate becomes DateTime.MinValue.
          Dim myNodeDate As XmlNode = .SelectSingleNode(ConstXml.Element__Date).FirstChild

          If IsNothing(myNodeDate) Then
            maxDate = DateTime.MinValue
          Else
            ' The text must be a four-digit year, two-digit month and two-digit day separated by
            ' hyphens; any other form raises a FormatException out of this method.
            maxDate = DateTime.ParseExact(myNodeDate.Value, "yyyy-MM-dd", System.Globalization.DateTimeFormatInfo.InvariantInfo)
          End If

        End If
      End With
    Else
      Return ConstReturn.Err
    End If
  End Function
  ''' <summary>
  ''' Liest maximales Datum der Handlingmessage
  ''' sollte aussortiert werden
  ''' </summary>
  Public Function HandlingMessage_GetMaxDate(mandant As Integer) As DateTime
    ' This overload is told apart from the ByRef one by its Integer parameter; it asks the wrapper
    ' through GetHandlingMessageMaxDate instead of ExecuteSecurPharm.
    Return zentenor.GetHandlingMessageMaxDate(mandant)
  End Function

  ''' <summary>
  ''' Declared without an As clause, so the wrapper's result is passed on typed as Object and
  ''' callers must convert it.
  ''' </summary>
  Friend Function HandlingMessage_GetRetrievalDate()
    Return zentenor.GetHandlingMessageRetievalDate()
  End Function

  ''' <summary>
  ''' fragt nach, ob eine gecachte Notification existiert
  ''' </summary>
  ''' <param name="id">Referenz für Cache</param>
  ''' <returns>XML-String, enthält serialisierten Cache aus Notificationen</returns>
  Public Function GetCachedNotifications(id As Long, mze As Long) As String
    ' Passes id and mze straight to the wrapper; the returned XML string is not parsed here.
    Return zentenor.GetCachedNotifcations(id, mze)
  End Function

  ''' <summary>
  ''' prüft die gesammelte Notification bei sp-access online
  ''' </summary>
  Public Function Notification(request As SecurPharmDataRequest, xmlNodeRequest As XmlNode, ByRef errMsg As String) As Boolean

    ' Returns False when the call fails, leaving errMsg untouched, or when Return/Status is
    ' "false", setting errMsg from Return/Msg. Otherwise it returns True with the request filled
    ' from the reply.
    Dim returnBool As Boolean = True

    Dim result As String
    Using writer = New StringWriterUtf8
      Using xw = System.Xml.XmlWriter.Create(writer)
        xw.WriteStartDocument()
        xw.WriteStartElement(ConstXml.Node__Request)
        XmlRequest_WriteElementString(xw, ConstXml.Element__Type, ConstXml.Value__Notification)
        ' The notification is identified by the SPPID child of xmlNodeRequest, which must exist
        ' and have text; its value is sent as the Id element.
        XmlRequest_WriteElementString(xw, ConstXml.Element__Id, xmlNodeRequest.SelectSingleNode("SPPID").FirstChild.Value)
        xw.WriteEndElement()
        xw.WriteEndDocument()
      End Using

      result = writer.ToString
    End Using

    ' Before sending, this is the one request method that checks liveness; it runs InitDB again
    ' with the mwi.ini beside the assembly when the wrapper does not answer.
    If Not zentenor.IsAlive() Then
      zentenor.InitDB(System.IO.Path.Combine(System.IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location), "mwi.ini"))
    End If
    Dim xmlResponse As String
    If zentenor.ExecuteSecurPharm(Kommunikationspartner, result, xmlResponse) = ConstReturn.Ok Then
      Dim xmlDoc As XmlDocument = New XmlDocument()
      xmlDoc.LoadXml(xmlResponse)

      With xmlDoc.DocumentElement

        If XmlHelper.GetValue(.SelectSingleNode(ConstXml.Node__Return + "/" + ConstXml.Element__Status), "") = ConstXml.Value__false Then
          returnBool = False
          errMsg = XmlHelper.GetValue(.SelectSingleNode(ConstXml.Node__Return + "/Msg"), "")
        Else
          ' Each request field is overwritten from the child of the reply root with the matching
          ' Element__ name, read with an empty default.
          request.Id = XmlHelper.GetValue(xmlDoc.DocumentElement.SelectSingleNode(ConstXml.Element__Id), "")
          request.ClientId = XmlHelper.GetValue(xmlDoc.DocumentElement.SelectSingleNode(ConstXml.Element__ClientId), "")
          request.ActionCodeId = XmlHelper.GetValue(xmlDoc.DocumentElement.SelectSingleNode(ConstXml.Element__Action), "")
          request.PZN = XmlHelper.GetValue(xmlDoc.DocumentElement.SelectSingleNode(ConstXml.Element__PZN), "")
          request.Produktcode = XmlHelper.GetValue(xmlDoc.DocumentElement.SelectSingleNode(ConstXml.Element__PPN), "")
          request.Chargeninformation = XmlHelper.GetValue(xmlDoc.DocumentElement.SelectSingleNode(ConstXml.Element__LotNumber), "")
          request.Verfallsdatum_XmlString = XmlHelper.GetValue(xmlDoc.DocumentElement.SelectSingleNode(ConstXml.Element__ExpiryDate), "")
          request.ExpiryDateString = XmlHelper.GetValue(xmlDoc.DocumentElement.SelectSingleNode(ConstXml.Element__ExpiryDateString), "")
          request.Seriennummer = XmlHelper.GetValue(xmlDoc.DocumentElement.SelectSingleNode(ConstXml.Element__SerialNumber), "")
          request.ClientTransaktionscode_String = XmlHelper.GetValue(xmlDoc.DocumentElement.SelectSingleNode(ConstXml.Element__TransClient), "")

          ' A Produktcode of 12 characters starting with "11" is marked PPN. Anything else, such
          ' as a 14-character code or a 12-character code starting with "04", is marked GTIN.
          If request.Produktcode.Length = 12 AndAlso Left(request.Produktcode, 2) = "11" Then
            request.Kodierschema = "PPN"
          Else
            request.Kodierschema = "GTIN"
          End If
        End If
      End With
    Else
      Return False
    End If

    Return returnBool

  End Function
  ''' <summary>
  ''' melde API-Status
  ''' </summary>
  ''' <returns>-2=Freigabeprüfung negativ, -1=Benachrichtigung wurde bereits erledigt, 0=Error, 1=OK</returns>
  Public Function SecurPharmAPI(request As SecurPharmDataRequest, response As SecurPharmDataResponse, status As Integer) As Integer

    ' A Return/Status of "false" sets Err but does not stop processing: Sno and ProcessingCount
    ' are still copied, and an Allowed of "-2" still returns PpnInProgress instead of Err.
    SecurPharmAPI = ConstReturn.Ok

    Dim result As String
    Using writer = New StringWriterUtf8
      Using xw = System.Xml.XmlWriter.Create(writer)
        xw.WriteStartDocument()
        xw.WriteStartElement(ConstXml.Node__Request)
        XmlRequest_WriteElementString(xw, ConstXml.Element__Type, ConstXml.Value__SecurPharmAPI)
        XmlRequest_WriteElementInt(xw, ConstXml.Element__Id, request.Id)
        ' With status 2 the Sno element is left out; every other status sends request.Sno.
        If status <> 2 Then XmlRequest_WriteElementInt(xw, ConstXml.Element__Sno, request.Sno)
        XmlRequest_WriteElementInt(xw, ConstXml.Element__Status, status)
        XmlRequest_WriteElementString(xw, ConstXml.Element__PZN, request.PZN)
        XmlRequest_WriteElementString(xw, ConstXml.Element__PPN, request.Produktcode)
        XmlRequest_WriteElementString(xw, ConstXml.Element__LotNumber, request.Chargeninformation)
        XmlRequest_WriteElementString(xw, ConstXml.Element__SerialNumber, request.Seriennummer)
        XmlRequest_WriteElementString(xw, ConstXml.Element__ClientId, request.ClientId)
        XmlRequest_WriteElementString(xw, ConstXml.Element__TransClient, request.ClientTransaktionscode_String)
        ' Status 1 and 3 add the response details. Status 4 adds Code and Reason only when a code
        ' is present. Any other status, including 2, adds nothing beyond the common fields.
        Select Case status

          Case 1, 3

            ' Optional texts are written only when non-empty, so the receiver sees no element
            ' rather than an empty one; HttpStatus and Time are always written for these statuses.
            If response.ServerTransaktionscode_String <> "" Then
              XmlRequest_WriteElementString(xw, ConstXml.Element__TransServer, response.ServerTransaktionscode_String)
            End If

            XmlRequest_WriteElementInt(xw, ConstXml.Element__HttpStatus, response.HttpStatusCode)

            If response.CodeRueckmeldung <> "" Then
              XmlRequest_WriteElementString(xw, ConstXml.Element__Code, response.CodeRueckmeldung)
            End If

            If response.Status <> "" Then
              XmlRequest_WriteElementString(xw, ConstXml.Element__State, response.Status)
            End If

            ' Only the first AufzaehlungGrund entry is sent; a Nothing or empty list writes no
            ' Reason element.
            If Not IsNothing(response.AufzaehlungGrund) AndAlso response.AufzaehlungGrund.Count > 0 Then
              XmlRequest_WriteElementString(xw, ConstXml.Element__Reason, response.AufzaehlungGrund.Item(0))
            End If

            If response.IdHandlungsanweisung <> "" Then
              XmlRequest_WriteElementString(xw, ConstXml.Element__HandlingMessageId, response.IdHandlungsanweisung)
            End If

            If response.XmlMsg <> "" Then
              XmlRequest_WriteElementString(xw, ConstXml.Element__Msg, response.XmlMsg)
            End If

            XmlRequest_WriteElementInt(xw, ConstXml.Element__Time, response.Time)

          Case 4

            If response.CodeRueckmeldung <> "" Then
              XmlRequest_WriteElementString(xw, ConstXml.Element__Code, response.CodeRueckmeldung)
              XmlRequest_WriteElementString(xw, ConstXml.Element__Reason, response.Reason)
            End If

        End Select

        xw.WriteEndElement()
        xw.WriteEndDocument()
      End Using

      result = writer.ToString
    End Using

    Dim xmlResponse As String
    ' Failing to reach the service returns Err at once, without touching request.Sno or
    ' ProcessingCount.
    If zentenor.ExecuteSecurPharm(Kommunikationspartner, result, xmlResponse) = ConstReturn.Ok Then
      Dim xmlDoc As XmlDocument = New XmlDocument()
      xmlDoc.LoadXml(xmlResponse)
      With xmlDoc.DocumentElement

        If XmlHelper.GetValue(.SelectSingleNode(ConstXml.Node__Return + "/" + ConstXml.Element__Status), "") = ConstXml.Value__false Then
          SecurPharmAPI = ConstReturn.Err
        End If

        Dim n As Integer
        ' n is reused for both parses. When the text is not an integer, TryParse fails and the
        ' property keeps its previous value; for example, an empty Sno text leaves request.Sno
        ' unchanged.
        If Integer.TryParse(XmlHelper.GetValue(xmlDoc.DocumentElement.SelectSingleNode(ConstXml.Element__Sno), ""), n) Then request.Sno = n
        If Integer.TryParse(XmlHelper.GetValue(xmlDoc.DocumentElement.SelectSingleNode(ConstXml.Element__ProcessingCount), ""), n) Then request.ProcessingCount = n
        ' Any Allowed text other than "-1" or "-2", including an empty one, falls through, and the
        ' function returns what was set above, Ok or Err.
        Select Case XmlHelper.GetValue(xmlDoc.DocumentElement.SelectSingleNode(ConstXml.Element__Allowed), "")
          Case ConstXml.Value__StartAPI_NotificationAlreadyFinished
            'NotificationAlreadyFinished = -1
            Return SecurPharmDB.ConstReturn.NotificationAlreadyFinished
          Case ConstXml.Value__StartAPI_PpnInProgress
            'PpnInProgress = -2
            Return SecurPharmDB.ConstReturn.PpnInProgress
        End Select
      End With
    Else
      Return ConstReturn.Err
    End If

  End Function
  ''' <summary>
  ''' Führt Freigabeprüfung durch
  ''' </summary>
  ''' <returns>0=Error, 1=OK, 2=nicht erlaubt</returns>
  Public Function IsAllowedDecommission(request As SecurPharmDataRequest, response As SecurPharmDataResponse) As Integer
    ' Returns Ok when Return/Status is "true" and Allowed is anything but "false". It returns
    ' NotAllowed (2) when Allowed is "false", after copying Code and Reason into the response, and
    ' Err when the call fails or Status is not "true".
    Dim returnValue As Integer = ConstReturn.Ok

    Dim result As String
    Using writer = New StringWriterUtf8
      Using xw = System.Xml.XmlWriter.Create(writer)
        xw.WriteStartDocument()
        xw.WriteStartElement(ConstXml.Node__Request)
        XmlRequest_WriteElementString(xw, ConstXml.Element__Type, ConstXml.Value__IsAllowedDecommission)
        ' The integer overload means ActionCodeId must convert to an integer here; Notification
        ' fills it from reply text.
        XmlRequest_WriteElementInt(xw, ConstXml.Element__Action, request.ActionCodeId)
        XmlRequest_WriteElementString(xw, ConstXml.Element__PZN, request.PZN)
        XmlRequest_WriteElementString(xw, ConstXml.Element__PPN, request.Produktcode)
        XmlRequest_WriteElementString(xw, ConstXml.Element__LotNumber, request.Chargeninformation)
        XmlRequest_WriteElementString(xw, ConstXml.Element__SerialNumber, request.Seriennummer)
        XmlRequest_WriteElementString(xw, ConstXml.Element__ClientId, request.ClientId)
        xw.WriteEndElement()
        xw.WriteEndDocument()
      End Using

      result = writer.ToString
    End Using

    Dim xmlResponse As String
    If zentenor.ExecuteSecurPharm(Kommunikationspartner, result, xmlResponse) = ConstReturn.Ok Then
      Dim xmlDoc As XmlDocument = New XmlDocument()
      xmlDoc.LoadXml(xmlResponse)

      With xmlDoc.DocumentElement
        ' Unlike SaveConfig and SecurPharmAPI, success here needs Status to be exactly "true", so
        ' an empty Status counts as an error.
        If XmlHelper.GetValue(.SelectSingleNode(ConstXml.Node__Return + "/" + ConstXml.Element__Status), "") = ConstXml.Value__true Then
          If XmlHelper.GetValue(.SelectSingleNode(ConstXml.Element__Allowed), "") = ConstXml.Value__false Then
            response.CodeRueckmeldung = XmlHelper.GetValue(.SelectSingleNode(ConstXml.Element__Code), "")
            response.Reason = XmlHelper.GetValue(.SelectSingleNode(ConstXml.Element__Reason), "")
            Return ConstReturn.NotAllowed
          End If
        Else
          Return ConstReturn.Err
        End If
      End With
    Else
      Return ConstReturn.Err
    End If

    Return returnValue
  End Function
  ''' <summary>
  ''' Führt Stornierung bei Unternehmensvorgang durch
  ''' </summary>
  ''' <returns>0=Error, 1=OK</returns>
  Public Function RefTransactionServer(request As SecurPharmDataRequest) As Integer
    ' Sends action code, PPN, lot and serial number. When Status is "true" it stores the reply's
    ' TransServer text in the request and returns Ok; any other Status, or a failed call, returns
    ' Err.
    Dim returnValue As Integer = ConstReturn.Ok

    Dim result As String
    Using writer = New StringWriterUtf8
      Using xw = System.Xml.XmlWriter.Create(writer)
        xw.WriteStartDocument()
        xw.WriteStartElement(ConstXml.Node__Request)
        XmlRequest_WriteElementString(xw, ConstXml.Element__Type, ConstXml.Value__RefTransactionServer)
        XmlRequest_WriteElementInt(xw, ConstXml.Element__Action, request.ActionCodeId)
        XmlRequest_WriteElementString(xw, ConstXml.Element__PPN, request.Produktcode)
        XmlRequest_WriteElementString(xw, ConstXml.Element__LotNumber, request.Chargeninformation)
        XmlRequest_WriteElementString(xw, ConstXml.Element__SerialNumber, request.Seriennummer)
        xw.WriteEndElement()
        xw.WriteEndDocument()
      End Using

      result = writer.ToString
    End Using

    Dim xmlResponse As String
    If zentenor.ExecuteSecurPharm(Kommunikationspartner, result, xmlResponse) = ConstReturn.Ok Then
      Dim xmlDoc As XmlDocument = New XmlDocument()
      xmlDoc.LoadXml(xmlResponse)

      With xmlDoc.DocumentElement

        If .SelectSingleNode(ConstXml.Node__Return + "/" + ConstXml.Element__Status).FirstChild.Value = ConstXml.Value__true Then
          ' When Status is "true", TransServer must be present with text, because its FirstChild
          ' is read directly.
          request.Ruecknahme_TransaktionsnummerServer_String = .SelectSingleNode(ConstXml.Element__TransServer).FirstChild.Value
        Else
          Return ConstReturn.Err
        End If
      End With
    Else
      Return ConstReturn.Err
    End If

    Return returnValue
  End Function
  ''' <summary>
  ''' sendet Anfrage an  sp-access
  ''' </summary>
  Public Function ZentenorRequest(xmlRequest As String) As String
    ' Passes caller-built XML through unchanged. The result starts as "" and is handed to the
    ' wrapper as the reply argument, so the method returns the reply text, and the call's own
    ' result code is not looked at.
    ZentenorRequest = ""

    zentenor.ExecuteSecurPharm(Kommunikationspartner, xmlRequest, ZentenorRequest)

  End Function

#Region "NICHT VERWENDET"

  ''' <summary>
  ''' Gibt eine Statistik für die angefragte id zurück
  ''' akuell unterstützt: "ids_sql_active", "ids_sql_mandant", "method_active", "dm.active", "dm.old", "tester.suspended", "tester.suspended"
  ''' letzteres in der Form nummer/fehlversuche/letzte fehlermeldung
  ''' </summary>
  Public Function GetStatus(id As String) As String
    ' Forwards id to the wrapper and returns its status text unchanged.
    Return zentenor.GetSecurPharmStatusForId(id)
  End Function

  Friend Function SetNotificationTimeout(timeout As Long) As Boolean
    ' Forwards the timeout to the wrapper and returns its Boolean result.
    Return zentenor.SetNotifcationTimeout(timeout)
  End Function


#End Region

#End Region

End Class
