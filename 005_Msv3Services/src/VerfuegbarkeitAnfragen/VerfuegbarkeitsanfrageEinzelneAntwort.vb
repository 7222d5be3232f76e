' Models the reply to a single availability request: an array of VerfuegbarkeitsantwortArtikel
' written as Artikel elements, plus Id and RTyp as attributes, all in the urn:msv3:v1 namespace.
' It has the same shape as VerfuegbarkeitsanfrageEinzelne, with answer items in place of
' ArtikelMenge entries. Each setter raises PropertyChanged after storing its value.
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
    Public Class VerfuegbarkeitsanfrageEinzelneAntwort
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private artikelField() As VerfuegbarkeitsantwortArtikel
        
        Private idField As String
        
        Private rTypField As VerfuegbarkeitTyp
        
        ''' <summary>
        ''' Items are written as repeated Artikel elements without a wrapper, using the same element
        ''' name as the request type.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Artikel", Order:=0)>  _
        Public Property Artikel() As VerfuegbarkeitsantwortArtikel()
            Get
                Return Me.artikelField
            End Get
            Set
                Me.artikelField = value
                Me.RaisePropertyChanged("Artikel")
            End Set
        End Property
        
        ''' <summary>
        ''' Id is an attribute, and a Nothing value leaves the attribute off.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property Id() As String
            Get
                Return Me.idField
            End Get
            Set
                Me.idField = value
                Me.RaisePropertyChanged("Id")
            End Set
        End Property
        
        ''' <summary>
        ''' RTyp is a value-typed attribute, so it is always written, holding zero when never
        ''' assigned.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property RTyp() As VerfuegbarkeitTyp
            Get
                Return Me.rTypField
            End Get
            Set
                Me.rTypField = value
                Me.RaisePropertyChanged("RTyp")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace
