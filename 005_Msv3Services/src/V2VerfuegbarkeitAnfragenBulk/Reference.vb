' XML-serializable types for the bulk availability query in namespace urn:msv3:v2, built for
' XmlSerializer rather than the data-contract serializer. A VerfuegbarkeitsanfrageBulk request
' carries an Id attribute and a list of numbers, each written as either a Pzn or a PznBlock
' element. The VerfuegbarkeitsanfrageBulkAntwort reply returns an Id and a flat list of Pzn
' numbers. Msv3FaultInfo holds the fault texts shared by the fault subclasses it includes. Every
' property setter raises PropertyChanged on each assignment, without comparing against the old
' value.
Namespace V2VerfuegbarkeitAnfragenBulk
    
    ''' <summary>
    ''' XmlInclude makes the five fault subclasses known to XmlSerializer, which then writes and
    ''' reads them with an xsi:type marker wherever Msv3FaultInfo is declared.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2"),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Msv3.Services.V2VerfuegbarkeitAnfragenBulk.LieferscheinOderBarcodeUnbekanntFaultInfo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Msv3.Services.V2VerfuegbarkeitAnfragenBulk.AuthorizationFaultInfo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Msv3.Services.V2VerfuegbarkeitAnfragenBulk.DenialOfServiceFault)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Msv3.Services.V2VerfuegbarkeitAnfragenBulk.ValidationFaultInfo)),  _
     System.Xml.Serialization.XmlIncludeAttribute(GetType(Msv3.Services.V2VerfuegbarkeitAnfragenBulk.ServerFaultInfo))>  _
    Public Class Msv3FaultInfo
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private errorCodeField As String
        
        Private endanwenderFehlertextField As String
        
        Private technischerFehlertextField As String
        
        ''' <summary>
        ''' Order values 0 to 2 fix the element sequence. Once any element member of a type has an
        ''' Order, XmlSerializer requires one on every element member of that type, so a new
        ''' property here needs one as well.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute(Order:=0)>  _
        Public Property ErrorCode() As String
            Get
                Return Me.errorCodeField
            End Get
            Set
                ' Unlike the data-contract version, the event fires even when the same value is
                ' assigned again.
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
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Public Class VerfuegbarkeitsanfrageBulkAntwort
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        Private pznField() As Long
        
        Private idField As String
        
        ''' <summary>
        ''' An array marked with XmlElement and no XmlArray is written as repeated Pzn elements
        ''' directly inside the parent, with no wrapper element; Nothing writes no Pzn elements at
        ''' all.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Pzn", Order:=0)>  _
        Public Property Pzn() As Long()
            Get
                Return Me.pznField
            End Get
            Set
                Me.pznField = value
                Me.RaisePropertyChanged("Pzn")
            End Set
        End Property
        
        ''' <summary>
        ''' Written as an attribute of the enclosing element, not as a child element.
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
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.2117.0"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="urn:msv3:v2")>  _
    Public Class VerfuegbarkeitsanfrageBulk
        Inherits Object
        Implements System.ComponentModel.INotifyPropertyChanged
        
        ''' <summary>
        ''' Values of the choice list; the element name for each one comes from
        ''' itemsElementNameField at the same index.
        ''' </summary>
        Private itemsField() As Long
        
        Private itemsElementNameField() As ItemsChoiceType
        
        Private idField As String
        
        ''' <summary>
        ''' Both element names map to Long, so XmlSerializer cannot tell them apart by type and
        ''' reads the name from ItemsElementName instead. The two arrays must stay parallel. For
        ''' example, Items = {1234567, 7654321} with ItemsElementName = {Pzn, PznBlock} is written
        ''' as a Pzn element holding 1234567 followed by a PznBlock element holding 7654321. Reading
        ''' fills both arrays in the same way.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("Pzn", GetType(Long), Order:=0),  _
         System.Xml.Serialization.XmlElementAttribute("PznBlock", GetType(Long), Order:=0),  _
         System.Xml.Serialization.XmlChoiceIdentifierAttribute("ItemsElementName")>  _
        Public Property Items() As Long()
            Get
                Return Me.itemsField
            End Get
            Set
                Me.itemsField = value
                Me.RaisePropertyChanged("Items")
            End Set
        End Property
        
        ''' <summary>
        ''' XmlIgnore keeps this array out of the XML; it only decides how each entry of Items is
        ''' named. Code that sets Items must therefore also set this array, with one entry per item.
        ''' </summary>
        <System.Xml.Serialization.XmlElementAttribute("ItemsElementName", Order:=1),  _
         System.Xml.Serialization.XmlIgnoreAttribute()>  _
        Public Property ItemsElementName() As ItemsChoiceType()
            Get
                Return Me.itemsElementNameField
            End Get
            Set
                Me.itemsElementNameField = value
                Me.RaisePropertyChanged("ItemsElementName")
            End Set
        End Property
        
        ''' <summary>
        ''' Serialized as an attribute on the request element, matching the Id on the reply type.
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
        
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        
        ''' <summary>
        ''' Protected so derived types can raise it; with no subscriber the RaiseEvent has no
        ''' effect.
        ''' </summary>
        Protected Sub RaisePropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub
    End Class
    
End Namespace
