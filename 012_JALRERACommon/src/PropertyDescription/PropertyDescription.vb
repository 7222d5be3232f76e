' Defines an XML-serializable catalogue of display texts: a root holds PropertyDesc entries keyed
' by Name, and each of those holds PropertyDescItem entries keyed by Field. Both indexers create
' and append a missing entry instead of returning Nothing, so a plain lookup also grows the lists
' that WriteTo saves. The name dictionaries are private and not serialized, so ReadFrom rebuilds
' the root's map and each PropertyDesc builds its own map on first lookup. An item's Original
' values fill Name and Description only while those are still unset.
Imports System.IO
Imports System.Xml
Imports System.Xml.Serialization

Namespace PropertyDescription

    <Serializable()>
    Public Class PropertyDesc
        Private m_items As New List(Of PropertyDescItem)
        Private m_name As String
        Private m_description As String

        ''' <summary>
        ''' Built once from whatever m_items holds at the first indexer access, and Nothing until
        ''' then, which includes right after deserialization.
        ''' </summary>
        Private m_NameMap As Dictionary(Of String, PropertyDescItem)

        Public Property Name() As String
            Get
                Return m_name
            End Get
            Set(ByVal value As String)
                m_name = value
            End Set
        End Property

        Public Property Description() As String
            Get
                Return m_description
            End Get
            Set(ByVal value As String)
                m_description = value
            End Set
        End Property

        Public Property Items() As List(Of PropertyDescItem)
            Get
                Return m_items
            End Get
            Set(ByVal value As List(Of PropertyDescItem))
                m_items = value
            End Set
        End Property

        Default Public ReadOnly Property Item(ByVal fieldName As String) As PropertyDescItem
            Get
                If m_NameMap Is Nothing Then
                    m_NameMap = New Dictionary(Of String, PropertyDescItem)
                    For Each i As PropertyDescItem In m_items
                        ' When two items share a Field, the later one takes the map slot while
                        ' both stay in m_items.
                        m_NameMap(i.Field) = i
                    Next
                End If
                ' An unknown field gets a new item with only Field set, appended to m_items so it
                ' is serialized with the rest.
                If Not m_NameMap.ContainsKey(fieldName) Then
                    Dim i As New PropertyDescItem
                    i.Field = fieldName
                    m_NameMap(fieldName) = i
                    m_items.Add(i)
                End If
                Return m_NameMap(fieldName)
            End Get
        End Property
    End Class

    <Serializable()>
    Public Class PropertyDescItem
        Private m_Field As String
        Private m_Name As String
        Private m_Description As String
        Private m_OriginalDescription
        Private m_OriginalName As String

        Public Property Field() As String
            Get
                Return m_Field
            End Get
            Set(ByVal value As String)
                m_Field = value
            End Set
        End Property

        Public Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal value As String)
                m_Name = value
            End Set
        End Property

        Public Property Description() As String
            Get
                Return m_Description
            End Get
            Set(ByVal value As String)
                m_Description = value
            End Set
        End Property

        Public Property OriginalDescription As String
            Get
                Return m_OriginalDescription
            End Get
            Set(value As String)
                m_OriginalDescription = value
                ' Description is seeded only when none has been assigned yet, so an edited text is
                ' kept while the original is still recorded.
                If m_Description Is Nothing Then
                    m_Description = value
                End If
            End Set
        End Property

        Public Property OriginalName As String
            Get
                Return m_OriginalName
            End Get
            Set(value As String)
                m_OriginalName = value
                ' Same rule as OriginalDescription: Name takes this value only if no Name has been
                ' assigned yet.
                If m_Name Is Nothing Then
                    m_Name = value
                End If
            End Set
        End Property
    End Class

    <Serializable()>
    Public Class PropertyDescRoot
        Private m_descriptions As New List(Of PropertyDesc)
        ''' <summary>
        ''' Private, so XmlSerializer skips it, and ReadFrom refills it after deserializing.
        ''' </summary>
        Private m_NameMap As New Dictionary(Of String, PropertyDesc)
        ''' <summary>
        ''' Shared, so it is not written into the XML.
        ''' </summary>
        Private Shared m_PropertiesFileName As String

        Public Shared Function ReadFrom(ByVal sFileName As String) As PropertyDescRoot
            Try
                If IO.File.Exists(sFileName) Then
                    Using fs As New FileStream(sFileName, FileMode.Open, FileAccess.Read, FileShare.Read)
                        Dim s As New XmlSerializer(GetType(PropertyDescRoot))
                        Dim settings As New XmlReaderSettings()
                        ' With DTDs prohibited and no resolver, a file that carries a DTD makes
                        ' Deserialize throw, which ends in the empty root below.
                        settings.DtdProcessing = DtdProcessing.Prohibit
                        settings.XmlResolver = Nothing
                        Dim root As PropertyDescRoot = CType(s.Deserialize(XmlReader.Create(fs, settings)), PropertyDescRoot)
                        fs.Close()
                        ' Rebuilds the lookup from the deserialized list; for duplicate names the
                        ' last entry wins.
                        root.m_NameMap.Clear()
                        For Each desc As PropertyDesc In root.m_descriptions
                            root.m_NameMap(desc.Name) = desc
                        Next

                        Return root
                    End Using
                End If
            Catch
            End Try
            ' Reached for a missing file and for any read or parse failure, so callers always get
            ' a usable, empty root.
            Return New PropertyDescRoot
        End Function

        Public Sub WriteTo(ByVal sFileName As String)
            ' FileMode.Create truncates an existing file, so earlier contents are replaced rather
            ' than merged.
            Using fs As New FileStream(sFileName, FileMode.Create)
                Dim s As New XmlSerializer(GetType(PropertyDescRoot))
                s.Serialize(fs, Me)
                fs.Close()
            End Using
        End Sub

        Public Property Items() As List(Of PropertyDesc)
            Get
                Return m_descriptions
            End Get
            Set(ByVal value As List(Of PropertyDesc))
                m_descriptions = value
            End Set
        End Property

        Default Public ReadOnly Property Item(ByVal name As String) As PropertyDesc
            Get
                ' Same create-on-miss rule as PropertyDesc.Item: an unknown name adds an empty
                ' description to the saved list.
                If Not m_NameMap.ContainsKey(name) Then
                    Dim desc As New PropertyDesc()
                    desc.Name = name
                    m_NameMap(name) = desc
                    m_descriptions.Add(desc)
                End If
                Return m_NameMap(name)
            End Get
        End Property

        Public Shared Property PropertiesFileName As String
            Get
                Return m_PropertiesFileName
            End Get
            Set(value As String)
                m_PropertiesFileName = value
            End Set
        End Property
    End Class

End Namespace
