' Records a substitution inside an availability answer: a Substitutionsgrund, a Grund and the
' LieferPzn, written as three ordered elements in the urn:msv3:v1 namespace.
' VerfuegbarkeitsantwortArtikel refers to one of these through its Substitution property. Each
' setter stores its value and then raises PropertyChanged.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Xml.Serialization

Namespace VerfuegbarkeitAnfragen
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.0.30319.34234"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v1")>  _
    Public Class VerfuegbarkeitSubstitution
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' The property shares its name with its type Substitutionsgrund. VB resolves the As clause
        ''' to the type, so both can keep the same name.
        ''' </summary>
        Private substitutionsgrundField As Substitutionsgrund
        
        Private grundField As VerfuegbarkeitDefektgrund
        
        ''' <summary>
        ''' LieferPzn is a Long with no nullable form, so an unset value is zero and is still
        ''' written as an element.
        ''' </summary>
        Private lieferPznField As Long
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Substitutionsgrund() As Substitutionsgrund
            Get
                Return Me.substitutionsgrundField
            End Get
            Set
                Me.substitutionsgrundField = value
                Me.RaisePropertyChanged("Substitutionsgrund")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Grund() As VerfuegbarkeitDefektgrund
            Get
                Return Me.grundField
            End Get
            Set
                Me.grundField = value
                Me.RaisePropertyChanged("Grund")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property LieferPzn() As Long
            Get
                Return Me.lieferPznField
            End Get
            Set
                Me.lieferPznField = value
                Me.RaisePropertyChanged("LieferPzn")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' This helper is Protected so subclasses can raise the event. Each literal name must track
        ''' the property it belongs to.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace
