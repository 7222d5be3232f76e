''' <summary>
''' Presents one property of an owner object as a descriptor whose value is cached rather than read
''' live: GetValue returns the cache, and RefreshValue reloads it from the wrapped descriptor.
''' SetValue converts the incoming value when needed, through an IGetEnumValue converter named by a
''' TypeConverterAttribute or by turning numeric strings into Integer or Decimal. It then maps the
''' SQNullProxyIntValue marker to Nothing and writes through the wrapped descriptor. A failed write
''' resets the owner's property and reloads the cache. Read-only state comes from
''' ReadOnlyAttribute.Yes among the attributes and can be overridden through IsReadonlyProperty,
''' while reset and serialization are reported as unsupported.
''' </summary>
Public Class PropertyDescriptorWrapper
    Inherits System.ComponentModel.PropertyDescriptor
    Private m_owner As Object = Nothing
    Private m_pd As System.ComponentModel.PropertyDescriptor
    Private m_value As Object = Nothing
    ''' <summary>
    ''' This default is the type of Type.Missing, and the constructor always replaces it with the
    ''' given type.
    ''' </summary>
    Private m_type As System.Type = System.Type.Missing.GetType
    ''' <summary>
    ''' These are the constructor's attributes, and SetValue scans them for a
    ''' TypeConverterAttribute.
    ''' </summary>
    Public m_ac As Attribute()
    Friend m_sortVal As Integer
    Private m_isReadonly As Boolean = False
    Public Sub New(ByVal pd As System.ComponentModel.PropertyDescriptor, _
            ByVal owner As Object,
            ByVal value As Object,
            ByVal sName As String,
            ByVal type As System.Type,
            ByVal ParamArray attributes As Attribute())
        MyBase.New(sName, attributes)
        Me.m_owner = owner
        Me.m_value = value
        Me.m_pd = pd
        Me.m_ac = attributes
        Me.m_type = type
        ' Contains compares with Equals, so any ReadOnlyAttribute whose IsReadOnly is True also
        ' marks the wrapper read-only.
        Me.m_isReadonly = attributes.Contains(System.ComponentModel.ReadOnlyAttribute.Yes)
    End Sub
#Region "PropertyDescriptor overrides"

    Public Overrides ReadOnly Property ComponentType() As System.Type
        Get
            ' The runtime type of the owner is used, so this needs a non-Nothing owner.
            Return Me.m_owner.GetType()
        End Get
    End Property

    Public Overrides ReadOnly Property IsReadOnly() As Boolean
        Get
            Return Me.m_isReadonly
        End Get
    End Property

    Public Overrides ReadOnly Property PropertyType() As System.Type
        Get
            Return Me.m_type
        End Get
    End Property

    ''' <summary>
    ''' The component argument is ignored, and the cache changes only through the constructor,
    ''' SetValue or RefreshValue.
    ''' </summary>
    Public Overrides Function GetValue(ByVal o As Object) As Object
        Return Me.m_value
    End Function
    Public Overloads Function GetValue() As Object
        Return Me.m_value
    End Function
    Public Sub RefreshValue()
        ' Recomputing from the base descriptor's attributes discards any value set through
        ' IsReadonlyProperty.
        Me.m_isReadonly = Me.Attributes.Contains(System.ComponentModel.ReadOnlyAttribute.Yes)
        Me.m_value = Me.m_pd.GetValue(Me.m_owner)
    End Sub


    ''' <summary>
    ''' The cache is replaced first, except by Nothing for a property that is not Nullable, so
    ''' it holds the new value even when the write below is skipped.
    ''' </summary>
    Public Overrides Sub SetValue(ByVal o As Object, ByVal value As Object)
        If value IsNot Nothing OrElse Nullable.GetUnderlyingType(m_pd.PropertyType) IsNot Nothing Then m_value = value
        If value IsNot Nothing Then
            ' A value that already fits the property type is written without conversion.
            If m_pd.PropertyType.IsAssignableFrom(value.GetType) Then
                Try
                    ' SQNullProxyIntValue as Long, Decimal or string is written to the owner
                    ' as Nothing.
                    If value.Equals(SQNullProxyIntValue) OrElse value.Equals(CDec(SQNullProxyIntValue)) OrElse value.Equals(SQNullProxyIntValue.ToString) Then
                        value = Nothing
                    End If
                    m_pd.SetValue(Me.m_owner, value)
                Catch ex As Exception
                    ' When a write fails, the property is reset and the cache is
                    ' reloaded from the owner.
                    m_pd.ResetValue(Me.m_owner)
                    Me.RefreshValue()
                End Try
            Else
                Try
                    For Each att As Attribute In m_ac
                        If TypeOf att Is System.ComponentModel.TypeConverterAttribute Then
                            Dim at As System.ComponentModel.TypeConverterAttribute = TryCast(att, System.ComponentModel.TypeConverterAttribute)
                            ' The converter type is resolved by name and built with its
                            ' parameterless constructor, and if that fails the outer Catch reloads
                            ' the cache from the owner.
                            Dim objAct As Object = Activator.CreateInstance(System.Type.GetType(at.ConverterTypeName))
                            Dim convObj As IGetEnumValue = TryCast(objAct, IGetEnumValue)
                            If convObj IsNot Nothing Then
                                ' Only the first converter that implements IGetEnumValue is used.
                                value = convObj.GetEnumValue(value)
                                Exit For
                            End If
                        End If
                    Next
                    ' For a property that accepts Integer, a numeric string is rounded to Integer,
                    ' so "3.7" becomes 4, and the Decimal step below then sees a non-string and
                    ' skips.
                    If value.GetType Is GetType(String) AndAlso IsNumeric(value) AndAlso m_pd.PropertyType.IsAssignableFrom(GetType(Integer)) Then value = CInt(value)
                    ' For a Decimal property the Integer step is skipped, so "3.7" becomes 3.7D
                    ' here.
                    If value.GetType Is GetType(String) AndAlso IsNumeric(value) AndAlso m_pd.PropertyType.IsAssignableFrom(GetType(Decimal)) Then value = CDec(value)
                    If m_pd.PropertyType.IsAssignableFrom(value.GetType) Then
                        Try
                            If value.Equals(SQNullProxyIntValue) OrElse value.Equals(CDec(SQNullProxyIntValue)) OrElse value.Equals(SQNullProxyIntValue.ToString) Then
                                value = Nothing
                            End If
                            m_pd.SetValue(Me.m_owner, value)
                            Exit Try
                        Catch ex As Exception
                            m_pd.ResetValue(Me.m_owner)
                            Me.RefreshValue()
                            Exit Try
                        End Try
                    Else
                        ' A value that still does not fit is only logged, with no write or reset,
                        ' but the cache already holds this unconverted value.
                        Log.DebugFormat("PopertyDescriptorWrapper:SetValue:{0}, {1} type-mismatch", m_pd.Name, value)
                    End If
                Catch ex As Exception
                    ' A failure during conversion reloads only the cache, and the owner's property
                    ' is not reset.
                    Me.m_value = Me.m_pd.GetValue(Me.m_owner)
                End Try
            End If
        ElseIf Nullable.GetUnderlyingType(m_pd.PropertyType) IsNot Nothing Then
            ' For Nullable property types Nothing is written and any write error is ignored, so
            ' the cache stays Nothing.
            Try : m_pd.SetValue(Me.m_owner, Nothing) : Catch ex As Exception : End Try

        Else
            ' Properties that are not Nullable reject Nothing, and the cache keeps its
            ' previous value.
            Throw New ArgumentException("Dieses Feld darf nicht leer sein!")
        End If

    End Sub
    ''' <summary>
    ''' The empty override matches CanResetValue returning False; the failure paths in SetValue
    ''' reset through the wrapped descriptor instead.
    ''' </summary>
    Public Overrides Sub ResetValue(ByVal o As Object)
    End Sub
    Public Overrides Function CanResetValue(ByVal o As Object) As Boolean
        Return False
    End Function
    Public Overrides Function ShouldSerializeValue(ByVal o As Object) As Boolean
        ' The ShouldSerializeValue method determines whether the property should be persisted. 

        Return False
    End Function
    ''' <summary>
    ''' Setting this overrides the read-only state only until the next RefreshValue recomputes it
    ''' from the attributes.
    ''' </summary>
    Public Property IsReadonlyProperty() As Boolean
        Get
            Return Me.m_isReadonly
        End Get
        Set(ByVal value As Boolean)
            Me.m_isReadonly = value
        End Set
    End Property
#End Region
End Class
