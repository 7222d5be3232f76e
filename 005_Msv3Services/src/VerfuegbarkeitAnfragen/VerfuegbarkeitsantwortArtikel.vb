' Describes the answer for one requested article. AnfrageMenge and AnfragePzn mirror the two
' fields of ArtikelMenge, Substitution optionally holds a VerfuegbarkeitSubstitution, and Anteile
' splits the answer into VerfuegbarkeitAnteil shares. Elements are serialized in Order 0 to 3 in
' the urn:msv3:v1 namespace, and each setter raises PropertyChanged.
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
    Public Class VerfuegbarkeitsantwortArtikel
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private anfrageMengeField As Integer
        
        Private anfragePznField As Long
        
        ''' <summary>
        ''' Substitution is a reference, and when it is Nothing its element is omitted, so such a
        ''' reply carries only AnfrageMenge, AnfragePzn and Anteile.
        ''' </summary>
        Private substitutionField As VerfuegbarkeitSubstitution
        
        ''' <summary>
        ''' Anteile is written as repeated Anteile elements, one for each VerfuegbarkeitAnteil, with
        ''' no wrapper element.
        ''' </summary>
        Private anteileField() As VerfuegbarkeitAnteil
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property AnfrageMenge() As Integer
            Get
                Return Me.anfrageMengeField
            End Get
            Set
                Me.anfrageMengeField = value
                Me.RaisePropertyChanged("AnfrageMenge")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=1)>  _
        Public Property AnfragePzn() As Long
            Get
                Return Me.anfragePznField
            End Get
            Set
                Me.anfragePznField = value
                Me.RaisePropertyChanged("AnfragePzn")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute(Order:=2)>  _
        Public Property Substitution() As VerfuegbarkeitSubstitution
            Get
                Return Me.substitutionField
            End Get
            Set
                ' Assigning a new Substitution raises the event here, while edits made through the
                ' VerfuegbarkeitSubstitution's own setters fire only on that object.
                Me.substitutionField = value
                Me.RaisePropertyChanged("Substitution")
            End Set
        End Property
        
        <System.Xml.Serialization.XmlElementAttribute("Anteile", Order:=3)>  _
        Public Property Anteile() As VerfuegbarkeitAnteil()
            Get
                Return Me.anteileField
            End Get
            Set
                Me.anteileField = value
                Me.RaisePropertyChanged("Anteile")
            End Set
        End Property
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' PropertyChanged and this helper belong to each instance, so a listener must attach to
        ''' each nested object to see its changes.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
End Namespace
