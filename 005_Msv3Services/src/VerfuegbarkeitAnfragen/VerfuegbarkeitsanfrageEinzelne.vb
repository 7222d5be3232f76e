' Models a single availability request: an Artikel array of ArtikelMenge entries, plus Id and
' EinsAusNBedarf carried as XML attributes in the urn:msv3:v1 namespace. Each setter raises
' PropertyChanged after storing its value.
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
    Public Class VerfuegbarkeitsanfrageEinzelne
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private artikelField() As ArtikelMenge
        
        Private idField As String
        
        Private einsAusNBedarfField As Boolean
        
        ''' <summary>
        ''' XmlElement is used here instead of XmlArray, so each ArtikelMenge is written as its own
        ''' Artikel element directly under the request, with no wrapper. A Nothing array writes no
        ''' elements.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Artikel", Order:=0)>  _
        Public Property Artikel() As ArtikelMenge()
            Get
                Return Me.artikelField
            End Get
            Set
                ' Only replacing the whole array raises the event. Changing an element in place,
                ' or an ArtikelMenge's own properties, does not fire it here.
                Me.artikelField = value
                Me.RaisePropertyChanged("Artikel")
            End Set
        End Property
        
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
        ''' A Boolean attribute is written as true or false on every serialization, even when it was
        ''' never set.
        ''' </summary>
        <System.Xml.Serialization.XmlAttributeAttribute()>  _
        Public Property EinsAusNBedarf() As Boolean
            Get
                Return Me.einsAusNBedarfField
            End Get
            Set
                Me.einsAusNBedarfField = value
                Me.RaisePropertyChanged("EinsAusNBedarf")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace
