' Declares the urn:msv3:v1 SOAP contract for the bulk form of the availability query, together
' with an enum that tells two element choices apart in its messages. Its operation lists four
' fault contracts, adding AuthorizationFaultInfo to the three that the single query declares.
Option Strict On
Option Explicit On

Imports System.ServiceModel

Namespace VerfuegbarkeitAnfragenBulk
	
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
	 System.ServiceModel.ServiceContractAttribute([Namespace]:="urn:msv3:v1", ConfigurationName:="Services.VerfuegbarkeitAnfragenBulk.Msv3VerfuegbarkeitAnfragenBulk")>  _
	Public Interface Msv3VerfuegbarkeitAnfragenBulk
		
		<System.ServiceModel.OperationContractAttribute(Action:="urn:msv3:v1:Msv3:verfuegbarkeitAnfragenBulk", ReplyAction:="*"),  _
		 System.ServiceModel.FaultContractAttribute(GetType(AuthorizationFaultInfo), Action:="urn:msv3:v1:Msv3:verfuegbarkeitAnfragenBulk", Name:="AuthorizationFaultInfo"),  _
		 System.ServiceModel.FaultContractAttribute(GetType(ServerFaultInfo), Action:="urn:msv3:v1:Msv3:verfuegbarkeitAnfragenBulk", Name:="ServerFaultInfo"),  _
		 System.ServiceModel.FaultContractAttribute(GetType(ValidationFaultInfo), Action:="urn:msv3:v1:Msv3:verfuegbarkeitAnfragenBulk", Name:="ValidationFault"),  _
		 System.ServiceModel.FaultContractAttribute(GetType(DenialOfServiceFault), Action:="urn:msv3:v1:Msv3:verfuegbarkeitAnfragenBulk", Name:="DenialOfServiceFault"),  _
		 System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
		 System.ServiceModel.ServiceKnownTypeAttribute(GetType(Msv3FaultInfo))>  _
		Function verfuegbarkeitAnfragenBulk(ByVal request As verfuegbarkeitAnfragenBulkRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> verfuegbarkeitAnfragenBulkResponse
	End Interface
	
	''' <summary>
	''' IncludeInSchema:=False keeps this enum out of exported schemas. A choice enum like this is
	''' the pattern XmlChoiceIdentifierAttribute uses, so the serializer knows whether an item is
	''' written as a Pzn or a PznBlock element.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
	 System.SerializableAttribute(),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1", IncludeInSchema:=false)>  _
	Public Enum ItemsChoiceType
		
		Pzn
		
		PznBlock
	End Enum
	
End Namespace
