' Declares the SOAP contract for a single request/response operation in the urn:msv3:v2 namespace,
' plus a weekday enum serialized into that namespace. The operation uses the XmlSerializer, so
' values are written as XML by member name, and three typed faults may come back instead of a
' response.
Option Strict On
Option Explicit On

Imports Msv3.Services
Imports System.ServiceModel

Namespace Global.Msv3.V2VertragsdatenAbfragenService
	
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
	 System.ServiceModel.ServiceContractAttribute([Namespace]:="urn:msv3:v2", ConfigurationName:="V2VertragsdatenAbfragenService.Msv3VertragsdatenAbfragen")>  _
	Public Interface Msv3VertragsdatenAbfragen
		
		''' <summary>
		''' The Action string must equal the incoming SOAPAction for dispatch to reach this method,
		''' while ReplyAction "*" leaves the reply's action unchecked.
		''' </summary>
		<System.ServiceModel.OperationContractAttribute(Action:="urn:msv3:v2:Msv3:vertragsdatenAbfragen", ReplyAction:="*"),  _
		 System.ServiceModel.FaultContractAttribute(GetType(ServerFaultInfo), Action:="urn:msv3:v2:Msv3:vertragsdatenAbfragen", Name:="ServerFaultInfo"),  _
		 System.ServiceModel.FaultContractAttribute(GetType(ValidationFaultInfo), Action:="urn:msv3:v2:Msv3:vertragsdatenAbfragen", Name:="ValidationFault"),  _
		 System.ServiceModel.FaultContractAttribute(GetType(DenialOfServiceFault), Action:="urn:msv3:v2:Msv3:vertragsdatenAbfragen", Name:="DenialOfServiceFault"),  _
		 System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
		 System.ServiceModel.ServiceKnownTypeAttribute(GetType(Msv3FaultInfo))>  _
		Function vertragsdatenAbfragen(ByVal request As vertragsdatenAbfragenRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> vertragsdatenAbfragenResponse
	End Interface
	
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.8.4084.0"),  _
	 System.SerializableAttribute(),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
	Public Enum VertragsdatenTag
		
		Mo
		
		Di
		
		Mi
		
		''' <summary>
		''' Bracketed only because Do is a VB keyword; the serialized XML value is still Do.
		''' </summary>
		[Do]
		
		Fr
		
		Sa
		
		So
	End Enum
	
End Namespace
