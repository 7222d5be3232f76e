' Builds a list of name, display text and value items from an enum's public fields for binding as
' a data source. Display text comes from an EnumDescriptionAttribute when a field has one:
' Browsable False drops the field, and a blank DisplayName keeps the field name. Fields without
' the attribute are looked up through TM.Text, preferring a '.DisplayName' key. The constructor
' fills the list once, and Remove and Reset change only that cached list until Init rebuilds it.
Imports System.ComponentModel
Imports System.Reflection

''' <summary>
''' General class for initialising an enum data source
''' </summary>
<Serializable()> _
Public Class EnumDataSource(Of T As Structure)
  <Serializable()> _
  Public Class EnumItem
    Public m_Name As String
    Public m_DisplayText As String
    Public m_Value As T

    Public Sub New(name As String, displayText As String, value As T)
      m_Name = name
      m_DisplayText = displayText
      m_Value = value
    End Sub

    Public ReadOnly Property Name() As String
      Get
        Return m_Name
      End Get
    End Property
    Public ReadOnly Property DisplayText() As String
      Get
        Return m_DisplayText
      End Get
    End Property
    Public ReadOnly Property Value() As T
      Get
        Return m_Value
      End Get
    End Property
  End Class
  Private m_Items As List(Of EnumItem)
  Public Sub New()
    m_Items = New List(Of EnumItem)()
    Init()
  End Sub
  Public Sub Reset()
    m_Items.Clear()
  End Sub
  Public Sub Init()
    Dim enumType As Type = GetType(T)
    Reset()

    ' Static public fields of an enum type are its members, so the enum's instance value field is
    ' not listed.
    For Each fi As FieldInfo In enumType.GetFields(BindingFlags.Static Or BindingFlags.Public)
      Dim sName As String = fi.Name

      Dim sDisplayText As String = fi.Name
      Dim arr = TryCast(fi.GetCustomAttributes(GetType(EnumDescriptionAttribute), False), EnumDescriptionAttribute())
      If arr IsNot Nothing AndAlso arr.Length > 0 Then
        If Not arr(0).Browsable Then
          Continue For
        End If
        If arr(0).DisplayName IsNot Nothing AndAlso arr(0).DisplayName.Trim().Length > 0 Then
          sDisplayText = arr(0).DisplayName.Trim()
        End If
      Else
        ' Example: member Red of enum Color is tried as 'Color.Red.DisplayName' first and falls
        ' back to 'Color.Red'.
        Dim sTmName = String.Format("{0}.{1}.DisplayName", enumType.Name, fi.Name)
        If TM.Exists(sTmName) Then
          sDisplayText = TM.Text(sTmName, Nothing)
        Else
          sDisplayText = TM.Text(String.Format("{0}.{1}", enumType.Name, fi.Name), Nothing)
        End If
      End If
      m_Items.Add(New EnumItem(sName, sDisplayText, [Enum].Parse(enumType, sName)))
    Next
  End Sub

  Public Sub Remove(itemToRemove As T)
    For Each itm As EnumItem In m_Items
      ' Matches by member name text rather than Equals. Exit Sub is required because removing an
      ' item during For Each would make the next iteration throw.
      If (itm.m_Value.ToString = itemToRemove.ToString) Then
        m_Items.Remove(itm)
        Exit Sub
      End If
    Next
  End Sub

  Public ReadOnly Property Items() As List(Of EnumItem)
    Get
      Return m_Items
    End Get
  End Property

  ''' <summary>
  ''' Returns the first item whose value equals i, or Nothing when it was removed or never added,
  ''' such as a non-browsable member.
  ''' </summary>
  Default Public ReadOnly Property Item(i As T) As EnumItem
    Get
      For Each itm In m_Items
        If itm.Value.Equals(i) Then
          Return itm
        End If
      Next
      Return Nothing
    End Get
  End Property
End Class

''' <summary>
''' Attribute for marking an enum entry with a DisplayName and Browsable Flag, which 
''' is used for feeding the Items List in the EnumDataSource
''' </summary>
<AttributeUsage(AttributeTargets.Field, Inherited:=True, AllowMultiple:=False)> _
Public Class EnumDescriptionAttribute
  Inherits Attribute

  Public Property DisplayName() As String
    Get
      Return m_DisplayName
    End Get
    Set(value As String)
      m_DisplayName = value
    End Set
  End Property
  ''' <summary>
  ''' Empty by default, which EnumDataSource.Init treats as no display name, so it keeps the field
  ''' name.
  ''' </summary>
  Private m_DisplayName As String = String.Empty

  Public Property Browsable() As Boolean
    Get
      Return m_Browsable
    End Get
    Set(value As Boolean)
      m_Browsable = value
    End Set
  End Property
  ''' <summary>
  ''' True by default, so only an explicit False hides the field.
  ''' </summary>
  Private m_Browsable As Boolean = True

  Public Property Description() As String
    Get
      Return m_Description
    End Get
    Set(value As String)
      m_Description = value
    End Set
  End Property
  Private m_Description As String = String.Empty

  ''' <summary>
  ''' Each constructor sets only the values it takes; the rest keep the field defaults above.
  ''' </summary>
  Public Sub New()
  End Sub
  Public Sub New(displayName As String)
    m_DisplayName = displayName
  End Sub
  Public Sub New(displayName As String, browsable As Boolean)
    m_DisplayName = displayName
    m_Browsable = browsable
  End Sub
  Public Sub New(displayName As String, description As String)
    m_DisplayName = displayName
    m_Description = description
  End Sub
  Public Sub New(browsable As Boolean, description As String)
    m_Browsable = browsable
    m_Description = description
  End Sub
  Public Sub New(displayName As String, browsable As Boolean, description As String)
    m_DisplayName = displayName
    m_Browsable = browsable
    m_Description = description
  End Sub
  Public Sub New(browsable As Boolean)
    m_Browsable = browsable
  End Sub
End Class
