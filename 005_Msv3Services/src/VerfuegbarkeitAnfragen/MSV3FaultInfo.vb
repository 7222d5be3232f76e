' Carries the three text parts of a fault reply (ErrorCode, EndanwenderFehlertext and
' TechnischerFehlertext) as an XML-serializable class in the urn:msv3:v1 namespace. Each setter
' stores its value and then raises PropertyChanged with the property's name. The XmlInclude list
' tells the serializer about four further fault types, so that they can be written and read where
' an Msv3FaultInfo is expected.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization

Namespace VerfuegbarkeitAnfragen
    
    ''' <summary>
    ''' A further type that must pass through a member typed Msv3FaultInfo needs its own XmlInclude
    ''' entry here, or the serializer rejects it as unexpected.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Msv3.Services.VerfuegbarkeitAnfragen.AuthorizationFaultInfo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Msv3.Services.VerfuegbarkeitAnfragen.DenialOfServiceFault)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Msv3.Services.VerfuegbarkeitAnfragen.ValidationFaultInfo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Msv3.Services.VerfuegbarkeitAnfragen.ServerFaultInfo))>  _
    Public Class Msv3FaultInfo
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' All three strings start as Nothing, and a Nothing string is left out of the written XML
        ''' rather than written as an empty element.
        ''' </summary>
        Private errorCodeField As String
        
        Private endanwenderFehlertextField As String
        
        Private technischerFehlertextField As String
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ErrorCode() As String
            Get
                Return Me.errorCodeField
            End Get
            Set
                Me.errorCodeField = value
                Me.RaisePropertyChanged("ErrorCode")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property EndanwenderFehlertext() As String
            Get
                Return Me.endanwenderFehlertextField
            End Get
            Set
                Me.endanwenderFehlertextField = value
                Me.RaisePropertyChanged("EndanwenderFehlertext")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property TechnischerFehlertext() As String
            Get
                Return Me.technischerFehlertextField
            End Get
            Set
                Me.technischerFehlertextField = value
                Me.RaisePropertyChanged("TechnischerFehlertext")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' This helper is Protected, so derived types can raise the event too. The string passed
        ''' must match a property name, so renaming a property means changing its literal in the
        ''' setter as well.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace
