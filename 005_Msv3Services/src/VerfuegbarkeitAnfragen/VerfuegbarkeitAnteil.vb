' Describes one share of an availability answer: an optional Menge, a Typ, an optional
' Lieferzeitpunkt, a Tour and a Grund, serialized in that element order in the urn:msv3:v1
' namespace. VerfuegbarkeitsantwortArtikel holds an array of these as repeated Anteile elements.
' Each setter stores its value and then raises PropertyChanged.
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
    Public Class VerfuegbarkeitAnteil
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' This field is Nullable, so a share can carry no quantity. Because the attribute sets
        ''' IsNullable, Nothing is written as an element marked xsi:nil="true" instead of being
        ''' dropped.
        ''' </summary>
        Private mengeField As System.Nullable(Of Integer)
        
        ''' <summary>
        ''' Typ and Grund are value-typed fields. Left unset, they hold zero and are still written
        ''' as elements.
        ''' </summary>
        Private typField As VerfuegbarkeitRueckmeldungTyp
        
        ''' <summary>
        ''' This field is handled the same way as Menge: a missing date is sent as an explicit nil
        ''' element.
        ''' </summary>
        Private lieferzeitpunktField As System.Nullable(Of Date)
        
        ''' <summary>
        ''' Tour has no IsNullable, so a Nothing string leaves the element out entirely.
        ''' </summary>
        Private tourField As String
        
        Private grundField As VerfuegbarkeitDefektgrund
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=0)>  _
        Public Property Menge() As System.Nullable(Of Integer)
            Get
                Return Me.mengeField
            End Get
            Set
                Me.mengeField = value
                Me.RaisePropertyChanged("Menge")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property Typ() As VerfuegbarkeitRueckmeldungTyp
            Get
                Return Me.typField
            End Get
            Set
                Me.typField = value
                Me.RaisePropertyChanged("Typ")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(IsNullable:=true, Order:=2)>  _
        Public Property Lieferzeitpunkt() As System.Nullable(Of Date)
            Get
                Return Me.lieferzeitpunktField
            End Get
            Set
                Me.lieferzeitpunktField = value
                Me.RaisePropertyChanged("Lieferzeitpunkt")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=3)>  _
        Public Property Tour() As String
            Get
                Return Me.tourField
            End Get
            Set
                Me.tourField = value
                Me.RaisePropertyChanged("Tour")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=4)>  _
        Public Property Grund() As VerfuegbarkeitDefektgrund
            Get
                Return Me.grundField
            End Get
            Set
                Me.grundField = value
                Me.RaisePropertyChanged("Grund")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' This helper is called after each field write. RaiseEvent does nothing when no handler is
        ''' attached.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace
