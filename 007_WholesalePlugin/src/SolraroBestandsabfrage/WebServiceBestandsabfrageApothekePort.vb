Option Strict Off
Option Explicit On

' Service contract of Solraro's stock query service, written from the client beside it.
Namespace SolraroBestandsabfrage
    
    ''' <summary>
    ''' ConfigurationName is the contract name that endpoint entries in the application
    ''' configuration must use to be matched to this interface. The namespace qualifies the
    ''' operation and parameter elements on the wire.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
     System.ServiceModel.ServiceContractAttribute([Namespace]:="java:de.solraro.webservice.server.interfaces.baa", ConfigurationName:="SolraroBestandsabfrage.WebServiceBestandsabfrageApothekePort")>  _
    Public Interface WebServiceBestandsabfrageApothekePort
        
        ''' <summary>
        ''' Every operation here uses SOAP RPC style with encoded use through XmlSerializer, and an
        ''' empty SOAPAction. The parameters become child elements named after the parameters, in
        ''' declared order, so renaming longVal or reordering the parameters changes the request.
        ''' The result is read from the element return.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(Style:=System.ServiceModel.OperationFormatStyle.Rpc, SupportFaults:=true, Use:=System.ServiceModel.OperationFormatUse.Encoded)>  _
        Function bestandsabfrageApotheke(ByVal longVal As Long, ByVal bestandsabfrageApothekeArtikelRequests() As Global.WholesalePlugin.SolraroBestandsabfrage.BestandsabfrageApothekeArtikelRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> Global.WholesalePlugin.SolraroBestandsabfrage.BestandsabfrageApothekeResponse
        
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(Style:=System.ServiceModel.OperationFormatStyle.Rpc, SupportFaults:=true, Use:=System.ServiceModel.OperationFormatUse.Encoded)>  _
        Function getVersion() As <System.ServiceModel.MessageParameterAttribute(Name:="return")> String
        
        ''' <summary>
        ''' ping returns nothing but is not one-way, so the call still waits for the service's reply
        ''' and can raise its fault.
        ''' </summary>
        <System.ServiceModel.OperationContractAttribute(Action:="", ReplyAction:="*"),  _
         System.ServiceModel.XmlSerializerFormatAttribute(Style:=System.ServiceModel.OperationFormatStyle.Rpc, SupportFaults:=true, Use:=System.ServiceModel.OperationFormatUse.Encoded)>  _
        Sub ping()
    End Interface
End Namespace
