Imports System.Xml.Serialization
Imports JALRERA.Service.Core.Interfaces
Imports System.Collections.Generic
Imports JALRERA.Common

''' <summary>
''' Root of a settings tree: a CategoryList of Category objects, each holding an EntryList of named
''' entries. SaveToFile and ReadFromFile move the tree to and from XML. Password entries are
''' encrypted only for the duration of a write, and decrypted again on read. MarshalByRefObject lets
''' the tree be used by reference across AppDomain boundaries.
''' </summary>
<Serializable()>
Public Class SqSettings
    Inherits MarshalByRefObject

    ''' <summary>
    ''' The category that the single-argument Value property reads and writes.
    ''' </summary>
    Public Const GlobalCategoryName As String = "Global"
    ''' <summary>
    ''' Starts empty; the Categories setter can replace it.
    ''' </summary>
    Private m_categories As New CategoryList

    ''' <summary>
    ''' Set only by the Value setters, and cleared after a successful save or a load. Writes through
    ''' Category.Entry or Entries do not touch it.
    ''' </summary>
    Private m_hasChanges As Boolean = False

    'Indexer string dargestellt
    <XmlIgnore()> _
    Default Public ReadOnly Property Category(ByVal catName As String) As Category
        Get
            ' Case-insensitive lookup that returns Nothing for an unknown name, so callers must
            ' check the result before using it.
            Return Me.m_categories.Find(catName)
        End Get
    End Property

    Public Property Categories() As CategoryList
        Get
            Return Me.m_categories
        End Get
        Set(ByVal value As CategoryList)
            Me.m_categories = value
        End Set
    End Property

    Public Property Value(ByVal categoryName As String, ByVal entryName As String) As String
        Get
            ' Only a missing category yields an empty string. An existing category without the
            ' entry throws ArgumentException from Category.Entry.
            If Me.Category(categoryName) IsNot Nothing Then
                Return Me.Category(categoryName).Entry(entryName)
            End If
            Return ""
        End Get
        Set(ByVal value As String)
            ' Creates the category and the entry on demand, so setting never fails for unknown
            ' names. For example, Value("Mail", "Port") = "25" on an empty tree adds category Mail
            ' holding Port = 25.
            Dim cat = Me.Category(categoryName)
            If cat Is Nothing Then
                cat = Me.m_categories.Add(categoryName)
            End If
            cat.Entry(entryName) = value
            m_hasChanges = True
        End Set
    End Property

    ''' <summary>
    ''' Same as the two-argument form, with the category fixed to GlobalCategoryName.
    ''' </summary>
    Public Property Value(entryName As String) As String
        Get
            If Me.Category(GlobalCategoryName) IsNot Nothing Then
                Return Me.Category(GlobalCategoryName).Entry(entryName)
            End If
            Return ""
        End Get
        Set(value As String)
            Dim cat = Category(GlobalCategoryName)
            If cat Is Nothing Then
                cat = Me.m_categories.Add(GlobalCategoryName)
            End If
            cat.Entry(entryName) = value
            m_hasChanges = True
        End Set
    End Property

    ''' <summary>
    ''' Encrypts password entries in place, serializes the whole tree, then decrypts again so the
    ''' caller's object ends with plaintext values. The decrypt runs even when the write fails,
    ''' because the Catch swallows the error.
    ''' </summary>
    Public Shared Function SaveToFile(ByVal s As SqSettings, ByVal filename As String) As Boolean
        'passwortfelder verschlüsseln (#sowohl im spech als auch im file)
        EncryptEntries(s)
        Dim _ok = False


        Try
            ' FileMode.Create overwrites any existing file from its start.
            Using fs As New System.IO.FileStream(filename, IO.FileMode.Create)
                Dim xs = New XmlSerializer(GetType(SqSettings))
                xs.Serialize(fs, s)
                fs.Close()
                ' Success is judged by the file existing after the write, and HasChanges is reset
                ' only in that case.
                _ok = System.IO.File.Exists(filename)
                If _ok Then
                    s.m_hasChanges = False
                End If
            End Using
        Catch ex As Exception
            ' Any I/O or serialization exception is reported only as False; the exception itself
            ' is dropped.
            _ok = False
        End Try


        'passwortfelder entschlüsseln(#sowohl im spech als auch im file)
        DecryptEntries(s)
        Return _ok
    End Function

    ''' <summary>
    ''' Walks every category and entry and rewrites Value only where IsPassword is set. Each call
    ''' passes the entry's Name as the second argument to CryptorUtil, as EncryptEntries does.
    ''' </summary>
    Private Shared Sub DecryptEntries(ByVal s As SqSettings)
        For Each c In s.Categories
            For Each e In c.Entries
                If e.IsPassword Then
                    e.Value = CryptorUtil.AESDecrypt(e.Value, e.Name)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Counterpart of DecryptEntries, run only inside SaveToFile just before serialization. Running
    ''' it twice without a decrypt in between would encrypt text that is already encrypted.
    ''' </summary>
    Private Shared Sub EncryptEntries(ByVal s As SqSettings)
        For Each c In s.Categories
            For Each e In c.Entries
                If e.IsPassword Then
                    e.Value = CryptorUtil.AESEncrypt(e.Value, e.Name)
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Opens the file read-only and shares it for reading, then deserializes, clears HasChanges and
    ''' decrypts password entries, so the returned tree holds plaintext. On any failure it returns
    ''' Nothing and stores the exception in the caller's variable, if one was passed.
    ''' </summary>
    Public Shared Function ReadFromFile(ByVal fileName As String, Optional ByRef exception As Object = Nothing) As SqSettings
        Try
            Using fs As New System.IO.FileStream(fileName, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)
                Dim xs = New XmlSerializer(GetType(SqSettings))
                Dim o = CType(xs.Deserialize(fs), SqSettings)
                ' The decryption that follows assigns Entry.Value directly, which does not mark
                ' the tree as changed.
                o.m_hasChanges = False
                'passwortfelder entschlüsseln(#sowohl im spech als auch im file)
                DecryptEntries(o)
                Return o
            End Using

        Catch ex As Exception
            exception = ex
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' XmlIgnore keeps this flag out of the file.
    ''' </summary>
    <XmlIgnore()> _
    Public ReadOnly Property HasChanges() As Boolean
        Get
            Return m_hasChanges
        End Get
    End Property
End Class

''' <summary>
''' Category names are not kept unique here: Add(name) always appends, even when Find would already
''' locate that name, and Find returns the first match.
''' </summary>
<Serializable()>
Public Class CategoryList
    Inherits System.Collections.Generic.List(Of Category)

    Public Overloads Function Add(ByVal categoryName As String) As Category
        Add = New Category(categoryName)
        MyBase.Add(Add)
    End Function

    'findet eine Kategorie mit einem gegebenen Namen
    Public Function Find(ByVal categoryName As String) As Category
        For Each cat As Category In Me
            ' OrdinalIgnoreCase makes "global" and "Global" the same category.
            If String.Compare(cat.Name, categoryName, StringComparison.OrdinalIgnoreCase) = 0 Then Return cat
        Next
        Return Nothing
    End Function
End Class

''' <summary>
''' One named group of entries. Only Name, as an XML attribute, and Entries are written to the file.
''' </summary>
<Serializable()>
Public Class Category
    Inherits MarshalByRefObject

    Private m_Name As String = ""
    Private m_DisplayName As String = ""
    Private m_Entries As New EntryList

    Public Sub New()
    End Sub

    Public Sub New(ByVal name As String)
        Me.m_Name = name
    End Sub

    <XmlAttribute> _
    Public Property Name() As String
        Get
            Return Me.m_Name
        End Get
        Set(ByVal Value As String)
            Me.m_Name = Value
        End Set
    End Property

    <XmlIgnore()> _
    Public Property DisplayName() As String
        Get
            ' Falls back to Name when no display name is set; because it is XmlIgnore, it always
            ' falls back after a load.
            If String.IsNullOrEmpty(Me.m_DisplayName) Then
                Return Me.m_Name
            Else
                Return Me.m_DisplayName
            End If
        End Get
        Set(ByVal Value As String)
            Me.m_DisplayName = Value
        End Set
    End Property

    Public Property Entries() As EntryList
        Get
            Return Me.m_Entries
        End Get
        Set(ByVal Entries As EntryList)
            Me.m_Entries = Entries
        End Set
    End Property

    ''' <summary>
    ''' Adds a new entry(if not exists) in this category with given name
    ''' and default value (if given)
    ''' </summary>
    ''' <param name="entryName">Name of entry to add</param>
    ''' <param name="val">Default value for entry (optional)</param>
    ''' <returns>The new entry</returns>
    Public Function AddEntry(entryName As String, Optional val As String = Nothing) As Entry
        ' When the name already exists, the existing entry is returned and val is not applied.
        Return m_Entries.Add(entryName, val)
    End Function

    <XmlIgnore()> _
    Default Public Property Entry(entryName As String) As String
        Get
            ' Reading an unknown entry throws ArgumentException rather than returning Nothing.
            Dim e = m_Entries.Find(entryName)
            If e Is Nothing Then
                Throw New ArgumentException(String.Format("EntryName '{0}' is invalild", entryName))
            End If
            Return e.Value
        End Get
        Set(value As String)
            ' Writing creates a missing entry, so unlike the getter the setter never throws for an
            ' unknown name.
            Dim e = m_Entries.Find(entryName)
            If e Is Nothing Then
                m_Entries.Add(entryName, value)
            Else
                e.Value = value
            End If
        End Set
    End Property
End Class

''' <summary>
''' One named setting. Name (as an attribute), Value and IsPassword are serialized; DisplayName,
''' Description and the public m_ fields are marked XmlIgnore and are not persisted.
''' </summary>
<Serializable()>
Public Class Entry
    Inherits MarshalByRefObject

    Private m_Name As String
    Private m_DisplayName As String
    Private m_Description As String
    Private m_Value As String
    Private m_isPassword As Boolean

    ''' <summary>
    ''' These public fields live only in memory, so after ReadFromFile they hold their initial empty
    ''' or Undefined values.
    ''' </summary>
    <XmlIgnore()>
    Public m_DefaultValue As String = ""
    <XmlIgnore()>
    Public m_Hint As ConfigHint = ConfigHint.Undefined
    <XmlIgnore()>
    Public m_MinVal As String = ""
    <XmlIgnore()>
    Public m_MaxVal As String = ""

    Public Sub New()
    End Sub

    Public Sub New(ByVal name As String)
        Me.m_Name = name
    End Sub

    <XmlAttribute> _
    Public Property Name() As String
        Get
            Return Me.m_Name
        End Get
        Set(ByVal Value As String)
            Me.m_Name = Value
        End Set
    End Property

    <XmlIgnore()> _
    Public Property DisplayName() As String
        Get
            If String.IsNullOrEmpty(Me.m_DisplayName) Then
                Return Me.m_Name
            Else
                Return Me.m_DisplayName
            End If
        End Get
        Set(ByVal Value As String)
            Me.m_DisplayName = Value
        End Set
    End Property

    Public Property Value() As String
        Get
            Return Me.m_Value
        End Get
        Set(ByVal Value As String)
            Me.m_Value = Value
        End Set
    End Property

    <XmlIgnore()> _
    Public Property Description() As String
        Get
            Return Me.m_Description
        End Get
        Set(ByVal Value As String)
            Me.m_Description = Value
        End Set
    End Property

    ''' <summary>
    ''' Persisted, and decides whether SaveToFile encrypts and ReadFromFile decrypts Value.
    ''' </summary>
    Public Property IsPassword As Boolean
        Get
            Return m_isPassword
        End Get
        Set(value As Boolean)
            m_isPassword = value
        End Set
    End Property

End Class

''' <summary>
''' Unlike CategoryList, the name-based Add refuses duplicates by case-insensitive name. The
''' inherited Add(Entry) remains reachable and does not check for duplicates.
''' </summary>
<Serializable()>
Public Class EntryList
    Inherits System.Collections.Generic.List(Of Entry)

    ''' <summary>
    ''' Add a new entry (if not exists) with given name and default value (if given)
    ''' </summary>
    ''' <param name="entryName">Name of entry to add</param>
    ''' <param name="val">Default value for entry (optional)</param>
    ''' <returns>The new entry</returns>
    Public Overloads Function Add(entryName As String, Optional val As String = Nothing) As Entry
        ' Example: with an entry "Port" present, Add("port", "80") returns that entry and leaves
        ' its value unchanged.
        Dim existing = Me.Find(entryName)
        If existing Is Nothing Then
            Dim newEntry As New Entry(entryName)
            ' Passing Nothing leaves Value as Nothing, not as an empty string.
            If val IsNot Nothing Then
                newEntry.Value = val
            End If
            MyBase.Add(newEntry)
            Return newEntry
        End If

        Return existing
    End Function

    ''' <summary>
    ''' Linear, case-insensitive scan that returns the first match or Nothing.
    ''' </summary>
    Public Function Find(ByVal entryName As String) As Entry
        For Each e As Entry In Me
            If String.Compare(e.Name, entryName, StringComparison.OrdinalIgnoreCase) = 0 Then
                Return e
            End If
        Next
        Return Nothing
    End Function
End Class
