' Holds one Pzn and Menge pair as an XML-serializable data class in the urn:msv3:v1 namespace, and
' raises PropertyChanged from each setter so bound views can follow edits.
' VerfuegbarkeitsanfrageEinzelne carries an array of these as repeated Artikel elements.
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
    Public Class ArtikelMenge
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private pznField As Long
        
        Private mengeField As Integer
        
        ''' <summary>
        ''' The Order values fix the element sequence: Pzn is written before Menge, and is expected
        ''' in that order when read back.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property Pzn() As Long
            Get
                Return Me.pznField
            End Get
            Set
                ' The field is stored before the event fires, so handlers that read Pzn see the
                ' new value; the event fires even when the value did not change.
                Me.pznField = value
                Me.RaisePropertyChanged("Pzn")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Menge() As Integer
            Get
                Return Me.mengeField
            End Get
            Set
                Me.mengeField = value
                Me.RaisePropertyChanged("Menge")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace
