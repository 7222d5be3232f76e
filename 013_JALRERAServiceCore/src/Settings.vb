Imports JALRERA.Service.Core.Interfaces

''' <summary>
''' The service's settings (settings.xml beside the program, read on first use in each
''' application domain) with typed access and defaults.
''' </summary>
Public Class Settings
    ''' <summary>
    ''' Stays Nothing until the first read. Current loads it lazily, and ReadFromFile replaces it.
    ''' </summary>
    Public Shared m_sqSettings As SqSettings
    ''' <summary>
    ''' ReadFromFile, and SaveToFile when given a name, change this path, so a later save goes to
    ''' the last file named.
    ''' </summary>
    Private Shared m_fileName As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "settings.xml")

    Private Shared ReadOnly Property Current As SqSettings
        Get
            ' The first access in an application domain loads the current file name. Shared fields
            ' exist per domain, so each plugin domain holds its own copy.
            If m_sqSettings Is Nothing Then ReadFromFile(m_fileName)
            Return m_sqSettings
        End Get
    End Property

    Public Shared Function ReadFromFile(fileName As String, Optional ByRef exception As Exception = Nothing) As Boolean
        Dim ex As Object = Nothing
        m_fileName = fileName
        ' SqSettings.ReadFromFile reports its error as an Object. TryCast leaves exception as
        ' Nothing when that object is not an Exception.
        m_sqSettings = SqSettings.ReadFromFile(fileName, ex)
        exception = TryCast(ex, Exception)
        ' A failed read still leaves empty, usable settings, so Current does not retry the file
        ' later. The False result is the only sign of the failure.
        If m_sqSettings Is Nothing Then
            m_sqSettings = New SqSettings()
            Return False
        End If
        Return True
    End Function

    Public Shared Function SaveToFile(Optional fileName As String = Nothing) As Boolean
        If fileName IsNot Nothing Then m_fileName = fileName
        ' Saves the in-memory settings, loading them first through Current if none have been read
        ' yet.
        Return SqSettings.SaveToFile(Current, m_fileName)
    End Function

    Public Shared ReadOnly Property HasChanges As Boolean
        Get
            Return Current.HasChanges
        End Get
    End Property

    Public Shared Function Exists(categoryName As String, entryName As String) As Boolean
        Dim cat = Current.Category(categoryName)
        ' True only when both the category and the entry exist.
        Return cat IsNot Nothing AndAlso cat.Entries.Find(entryName) IsNot Nothing
    End Function

    Public Shared Sub CreateCategory(categoryName As String, displayName As String)
        Dim cat = Current.Category(categoryName)
        If cat Is Nothing Then cat = Current.Categories.Add(categoryName)
        cat.DisplayName = displayName
    End Sub

    ''' <summary>
    ''' Adds the entry with its default unless it exists; the description is set either way.
    ''' </summary>
    Public Shared Sub Create(categoryName As String, entryName As String, description As String, defaultValue As String)
        If Current.Category(categoryName) Is Nothing Then Current.Categories.Add(categoryName)
        ' The category is looked up again after the Add, so the chained AddEntry call works
        ' whether the category was new or existed already.
        Current.Category(categoryName).AddEntry(entryName, defaultValue).Description = description
    End Sub

    Public Shared Sub RemoveCategory(categoryName As String)
        Dim cat = Current.Category(categoryName)
        If cat IsNot Nothing Then Current.Categories.Remove(cat)
    End Sub

    Public Shared Sub SetConfigParams(categoryName As String, entryName As String, c As ConfigEntry)
        ' The category and entry must already exist (for example, after Create), or the lookup
        ' meets Nothing and the call throws.
        Dim e = Current.Category(categoryName).Entries.Find(entryName)
        e.Description = c.Description
        e.m_DefaultValue = c.DefaultValue
        e.m_Hint = c.Hint
        ' A Password hint also marks the entry as a password.
        e.IsPassword = (c.Hint = ConfigHint.Password)
    End Sub

    Public Shared Property [String](categoryName As String, entryName As String, Optional defaultValue As String = "") As String
        Get
            ' A missing entry gives defaultValue, and so does a stored Nothing. An existing empty
            ' string is returned as it is.
            If Not Exists(categoryName, entryName) Then Return defaultValue
            Return If(Current.Value(categoryName, entryName), defaultValue)
        End Get
        Set(value As String)
            Current.Value(categoryName, entryName) = value
        End Set
    End Property

    Public Shared Property [Integer](categoryName As String, entryName As String, Optional defaultValue As Integer = 0) As Integer
        Get
            Dim n As Integer
            ' A missing or non-integer value gives defaultValue. For example, "42" gives 42, but
            ' "4.2" gives the default.
            If Integer.TryParse([String](categoryName, entryName), n) Then Return n
            Return defaultValue
        End Get
        Set(value As Integer)
            [String](categoryName, entryName) = value.ToString()
        End Set
    End Property

    ''' <summary>
    ''' "true"/"false" in any case, or a number (not 0 is True).
    ''' </summary>
    Public Shared Property [Boolean](categoryName As String, entryName As String, Optional defaultValue As Boolean = False) As Boolean
        Get
            ' A missing entry reads as "", which parses as neither form and so gives defaultValue.
            ' "TRUE" gives True, "0" False, "2" True, and "yes" the default.
            Dim s = [String](categoryName, entryName).Trim()
            Dim b As Boolean
            Dim n As Integer
            If Boolean.TryParse(s, b) Then Return b
            If Integer.TryParse(s, n) Then Return n <> 0
            Return defaultValue
        End Get
        Set(value As Boolean)
            ' Stored as "True" or "False", which the getter's Boolean.TryParse reads back.
            [String](categoryName, entryName) = value.ToString()
        End Set
    End Property
End Class
