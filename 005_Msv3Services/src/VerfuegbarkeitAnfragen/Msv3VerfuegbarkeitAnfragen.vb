' Declares the urn:msv3:v1 SOAP contract for an availability query plus the enums its XML messages
' carry. As with the other contracts, the single operation uses the XmlSerializer with fault
' support, so the enum member names below are the literal XML values exchanged, and renaming one
' breaks existing clients.
Option Strict On
Option Explicit On

Imports System.ServiceModel

Namespace VerfuegbarkeitAnfragen
	
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.ServiceModel", "4.0.0.0"),  _
	 System.ServiceModel.ServiceContractAttribute([Namespace]:="urn:msv3:v1", ConfigurationName:="Services.VerfuegbarkeitAnfragen.Msv3VerfuegbarkeitAnfragen")>  _
	Public Interface Msv3VerfuegbarkeitAnfragen
		
		''' <summary>
		''' Three fault types may be thrown as FaultException(Of T), and Name sets the fault element
		''' names clients expect, so ValidationFaultInfo travels as ValidationFault.
		''' </summary>
		<System.ServiceModel.OperationContractAttribute(Action:="urn:msv3:v1:Msv3:verfuegbarkeitAnfragen", ReplyAction:="*"),  _
		 System.ServiceModel.FaultContractAttribute(GetType(ServerFaultInfo), Action:="urn:msv3:v1:Msv3:verfuegbarkeitAnfragen", Name:="ServerFaultInfo"),  _
		 System.ServiceModel.FaultContractAttribute(GetType(ValidationFaultInfo), Action:="urn:msv3:v1:Msv3:verfuegbarkeitAnfragen", Name:="ValidationFault"),  _
		 System.ServiceModel.FaultContractAttribute(GetType(DenialOfServiceFault), Action:="urn:msv3:v1:Msv3:verfuegbarkeitAnfragen", Name:="DenialOfServiceFault"),  _
		 System.ServiceModel.XmlSerializerFormatAttribute(SupportFaults:=true),  _
		 System.ServiceModel.ServiceKnownTypeAttribute(GetType(Msv3FaultInfo))>  _
		Function verfuegbarkeitAnfragen(ByVal request As verfuegbarkeitAnfragenRequest) As <System.ServiceModel.MessageParameterAttribute(Name:="return")> verfuegbarkeitAnfragenResponse
	End Interface
	
	''' <summary>
	''' Substitution reasons are read and written by name, so an unknown string in incoming XML
	''' makes deserialization fail instead of mapping to a default.
	''' </summary>
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
	 System.SerializableAttribute(),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1")>  _
	Public Enum Substitutionsgrund
		
		Nachfolgeprodukt
		
		ReUndParallelImport
		
		Vorschlag
	End Enum
	
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
	 System.SerializableAttribute(),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1")>  _
	Public Enum VerfuegbarkeitDefektgrund
		
		''' <summary>
		''' KeineAngabe is member zero, so it is also the in-memory value of an unset field of this
		''' enum type.
		''' </summary>
		KeineAngabe
		
		FehltZurzeit
		
		NichtLieferbar
		
		NurDirekt
		
		NichtGefuehrt
		
		ArtikelNrUnbekannt
		
		AusserHandel
		
		KeinBezug
		
		Transportausschluss
		
		Teildefekt
	End Enum
	
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
	 System.SerializableAttribute(),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1")>  _
	Public Enum VerfuegbarkeitRueckmeldungTyp
		
		Normal
		
		Verbund
		
		Nachlieferung
		
		Dispo
		
		NichtLieferbar
	End Enum
	
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
	 System.SerializableAttribute(),  _
	 System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1")>  _
	Public Enum VerfuegbarkeitTyp
		
		Spezifisch
		
		Unspezifisch
	End Enum
	
End Namespace
