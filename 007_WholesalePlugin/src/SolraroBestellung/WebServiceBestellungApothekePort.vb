Option Strict Off
Option Explicit On

' Service contract of Solraro's order service, written from the client beside it.
Namespace SolraroBestellung
    
    ''' <summary>
    ''' This contract uses the same RPC encoded style as the stock query contract but a different
    ''' namespace. Endpoint entries are matched to it by its own ConfigurationName.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="java:de.solraro.webservice.server.interfaces.bstl", ConfigurationName:="SolraroBestellung.WebServiceBestellungApothekePort")>  _
    Public Interface WebServiceBestellungApothekePort
        
        ''' <summary>
        ''' In RPC style the parameter names wawiKennung, kdBestellNummer and btmNummer, and their
        ''' order, form the request elements, so they must not be renamed or reordered. btmNummer is
        ''' a Long while the other two numbers are Integer, so a value above Integer.MaxValue fits
        ''' only btmNummer.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(Style:=System.ServiceModel.OperationFormatStyle.Rpc, SupportFaults:=true, Use:=System.ServiceModel.OperationFormatUse.Encoded)>  _
        Function bestellungApotheke(ByVal wawiKennung As Integer, ByVal kdBestellNummer As Integer, ByVal btmNummer As Long, ByVal bestellungApothekeArtikelRequests() As Global.WholesalePlugin.SolraroBestellung.BestellungApothekeArtikelRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> Global.WholesalePlugin.SolraroBestellung.BestellungApothekeResponse
        
        ''' <summary>
        ''' Takes the same three numbers as bestellungApotheke but no article list, and answers with
        ''' the same BestellungApothekeResponse type.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(Style:=System.ServiceModel.OperationFormatStyle.Rpc, SupportFaults:=true, Use:=System.ServiceModel.OperationFormatUse.Encoded)>  _
        Function ueberpruefeBestellungApotheke(ByVal wawiKennung As Integer, ByVal kdBestellNummer As Integer, ByVal btmNummer As Long) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> Global.WholesalePlugin.SolraroBestellung.BestellungApothekeResponse
        
        ''' <summary>
        ''' Action is empty, so the SOAPAction header carries nothing. The operation is identified
        ''' only by the RPC element named after it, and the result is read from the element return.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(Style:=System.ServiceModel.OperationFormatStyle.Rpc, SupportFaults:=true, Use:=System.ServiceModel.OperationFormatUse.Encoded)>  _
        Function getVersion() As <System.ServiceModel.MessageParameterAttribute(Name:="return")> String
        
        ''' <summary>
        ''' ping is not marked one-way, so it waits for a reply and can surface a fault even though
        ''' it returns nothing.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(Style:=System.ServiceModel.OperationFormatStyle.Rpc, SupportFaults:=true, Use:=System.ServiceModel.OperationFormatUse.Encoded)>  _
        Sub ping()
    End Interface
End Namespace
