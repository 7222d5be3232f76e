' Turns the stored service settings into rows for a property grid and writes edits back to them.
' SettingsPropertyAdapter.GetProperties walks the categories of Settings.m_sqSettings and builds
' one SettingsPD per entry, choosing its editor, converter, type and read-only flag from the
' entry. Each SettingsPD reads and writes Settings.m_sqSettings directly by category and entry
' name, so the grid and the settings share one store. MyFolderNameEditor supplies the folder
' dialog for folder entries. The list classes hold a fixed set of database kinds and a list of
' plugin files with their plugin names.
Imports System.ComponentModel
Imports JALRERA.Service.Core
Imports System.Windows.Forms.Design
Imports System.Drawing.Design

#Region "DataBaseTypeList"
Class DataBaseTypeList
    Inherits Collections.Generic.List(Of DataBaseType)

    ''' <summary>
    ''' Seeds the list with two kinds in a fixed order, so ORACLE sits at index 0 and SQLSERVER at
    ''' index 1.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        Me.Add(New DataBaseType("ORACLE", 1))
        Me.Add(New DataBaseType("SQLSERVER", 2))
    End Sub

    ''' <summary>
    ''' Scans linearly and returns the index of the first kind whose Type matches, or -1 when none
    ''' does; for example 2 gives 1 and 3 gives -1.
    ''' </summary>
    Public Function FindIndexOfType(ByVal type As Integer) As Integer
        For i As Integer = 0 To Me.Count - 1
            If item(i).Type = type Then
                Return i
            End If
        Next

        Return -1
    End Function
End Class

Class DataBaseType
    Private m_name As String
    Private m_type As Integer

    Public Sub New(ByVal name As String, ByVal type As Integer)
        m_name = name
        m_type = type
    End Sub


    Public ReadOnly Property Name() As String
        Get
            Return m_name
        End Get
    End Property


    Public ReadOnly Property Type() As Integer
        Get
            Return m_type
        End Get
    End Property
End Class
#End Region

#Region "PluginList"
Public Class PluginList
    Inherits Generic.List(Of PluginDesc)

    ''' <summary>
    ''' Returns the new descriptor so the caller can fill its Plugins list after it has been
    ''' appended.
    ''' </summary>
    Public Function AddFile(ByVal fileName As String) As PluginDesc
        Dim p As New PluginDesc(fileName)
        Me.Add(p)
        Return p
    End Function

End Class

Public Class PluginDesc
    Private m_FileName As String
    ''' <summary>
    ''' Each descriptor gets its own list; the Plugins property hands out this same instance, so
    ''' callers add names to it directly.
    ''' </summary>
    Private m_Plugins As New List(Of String)

    ''' <summary>
    ''' Leaves FileName as Nothing until it is set.
    ''' </summary>
    Public Sub New()
    End Sub

    Public Sub New(ByVal fileName As String)
        m_FileName = fileName
    End Sub

    Public Property FileName As String
        Get
            Return m_FileName
        End Get
        Set(ByVal value As String)
            m_FileName = value
        End Set
    End Property

    Public ReadOnly Property Plugins As List(Of String)
        Get
            Return m_Plugins
        End Get
    End Property
End Class
#End Region

#Region "Settings Property Adapter"
Public Class SettingsPropertyAdapter
    Inherits JALRERA.Common.PropertyAdapterBase

    Public Sub New(ByVal obj As Object)
        MyBase.New(obj, "")
    End Sub

    Public Overrides Function GetProperties(ByVal attributes() As System.Attribute) As System.ComponentModel.PropertyDescriptorCollection
        ' The collection is built only on the first call and cached, so later calls return the
        ' same descriptors whatever attributes they pass, and categories added to the settings
        ' later are not picked up.
        If m_myPropColl Is Nothing Then
            m_myPropColl = TypeDescriptor.GetProperties(m_obj, attributes)

            Dim descriptors As New List(Of SettingsPD)
            For Each c As Category In Settings.m_sqSettings.Categories
                Select Case c.Name
                    ' These categories never appear in the grid.
                    Case "Plugins", "Global", "sqService"
                        Continue For
                    Case "MUSE-Service"
                        ' Not binds tighter than And, so the category is skipped only when
                        ' MUSE is inactive and BRIRIRA is active; with neither active it is
                        ' still listed. And does not short-circuit, so both checks always run.
                        If Not PluginManager.IsMUSEServiceActive And PluginManager.IsZENTENOR3ServiceActive Then Continue For
                        ' The Version entry is refreshed from the plugin manager before the rows
                        ' are built, so the row made below carries the current version value.
                        c.Entry("Version") = PluginManager.GetVersionMUSEService()
                    Case "BRIRIRA-Service"
                        ' Same pattern as the MUSE case with the two checks swapped: the category
                        ' is dropped only when the ZENTENOR3 check is false and the MUSE check is
                        ' true.
                        If Not PluginManager.IsZENTENOR3ServiceActive And PluginManager.IsMUSEServiceActive Then Continue For
                        c.Entry("Version") = PluginManager.GetVersionZENTENOR3Service()
                End Select

                For Each e As Entry In c.Entries
                    Dim alAttributes As New List(Of Attribute)()
                    alAttributes.Add(New CategoryAttribute(c.Name))
                    alAttributes.Add(New DisplayNameAttribute(e.DisplayName))

                    ' In the BRIRIRA category the Version row's description shows the installed
                    ' version, or a not-installed note, instead of the stored description.
                    If c.Name = "BRIRIRA-Service" Then ' Sonderfall @ MUSE

                        ' Every other entry in this category keeps its stored description.
                        Dim description = e.Description
                        If e.Name = "Version" Then
                            If PluginManager.IsZENTENOR3ServiceActive Then
                                description = e.Value
                            Else
                                description = c.Name & " ist nicht installiert."
                            End If
                        End If
                        alAttributes.Add(New DescriptionAttribute(description))
                    Else
                        alAttributes.Add(New DescriptionAttribute(e.Description))
                    End If

                    ' Entries default to text; only yes/no entries become Boolean, shown through
                    ' the yes/no converter.
                    Dim propertyType As Type = GetType(String)

                    If e.m_Hint = Interfaces.ConfigHint.ConfigHintFolder Then
                        alAttributes.Add(New EditorAttribute(GetType(MyFolderNameEditor), GetType(UITypeEditor)))
                    ElseIf e.m_Hint = Interfaces.ConfigHint.ConfigHintFile Then
                        alAttributes.Add(New EditorAttribute(GetType(FileNameEditor), GetType(UITypeEditor)))
                    ElseIf e.m_Hint = Interfaces.ConfigHint.ConfigHintYesNo Then
                        alAttributes.Add(New TypeConverterAttribute(GetType(JALRERA.Common.YesNoTypeConverter)))
                        propertyType = GetType(Boolean)
                    End If

                    ' Version rows are read-only in every category, not just the plugin ones.
                    If e.Name = "Version" Then
                        alAttributes.Add(ReadOnlyAttribute.Yes)
                    End If
                    ' An entry whose descriptor cannot be built is logged and left out, and the
                    ' remaining entries are still added.
                    Try
                        descriptors.Add(New SettingsPD(m_obj, c.Name, e.Name, e.Value, propertyType, alAttributes.ToArray()))
                    Catch ex As Exception
                        JALRERA.Common.Log.ErrorFormat("Error defining Property {0}/{1}", c.Name, e.ToString)
                    End Try
                Next
            Next
            m_myPropColl = New PropertyDescriptorCollection(descriptors.ToArray())
        End If
        Return m_myPropColl
    End Function
End Class

Public Class SettingsPD
    Inherits PropertyDescriptor

    Private m_owner As Object = Nothing
    Private m_value As Object = Nothing
    ''' <summary>
    ''' Placeholder type until the constructor assigns the real one.
    ''' </summary>
    Private m_type As Type = System.Type.Missing.GetType
    Private m_ac As New AttributeCollection(New Attribute() {})
    Friend m_sortVal As Integer

    Private m_isReadonly As Boolean = False
    Private m_name As String
    Private m_category As String

    Public Sub New(ByVal owner As Object, ByVal sCategory As String, ByVal sName As String, ByVal value As Object, ByVal type As Type, ByVal ParamArray attributes() As Attribute)
        MyBase.New(sName, attributes)

        m_owner = owner
        m_value = value
        m_name = sName
        m_category = sCategory
        m_type = type
        ' Read-only is decided by whether ReadOnlyAttribute.Yes is among the given attributes,
        ' which the adapter adds only for Version rows.
        m_isReadonly = attributes.Contains(ReadOnlyAttribute.Yes)
    End Sub

    Public Overrides ReadOnly Property ComponentType() As Type
        Get
            Return m_owner.GetType
        End Get
    End Property

    Public Overrides ReadOnly Property IsReadOnly() As Boolean
        Get
            Return m_isReadonly
        End Get
    End Property

    Public Overrides ReadOnly Property PropertyType() As Type
        Get
            Return m_type
        End Get
    End Property

    ''' <summary>
    ''' Ignores the component and m_value and always reads the current stored value, so changes made
    ''' elsewhere show up on the next read.
    ''' </summary>
    Public Overrides Function GetValue(ByVal o As Object) As Object
        Return Settings.m_sqSettings.Value(m_category, m_name)
    End Function

    ''' <summary>
    ''' Recomputes the read-only flag from the descriptor's attributes, undoing any change made
    ''' through IsReadonlyProperty.
    ''' </summary>
    Public Sub RefreshValue()
        m_isReadonly = Me.Attributes.Contains(ReadOnlyAttribute.Yes)
        m_value = GetValue(m_owner)
    End Sub

    Public Overrides Sub SetValue(ByVal o As Object, ByVal value As Object)
        ' Text values go through MainForm.RemovePathIfLocalFile before they are stored; yes/no
        ' values skip this and are turned into text by CType, so True is stored as "True".
        If TypeOf value Is String Then
            value = MainForm.RemovePathIfLocalFile(CType(value, String))
        End If

        Settings.m_sqSettings.Value(m_category, m_name) = CType(value, String)
    End Sub

    ''' <summary>
    ''' Resetting is not supported; CanResetValue returns False, so the grid does not offer it.
    ''' </summary>
    Public Overrides Sub ResetValue(ByVal o As Object)
    End Sub

    Public Overrides Function CanResetValue(ByVal o As Object) As Boolean
        Return False
    End Function

    ''' <summary>
    ''' Returning False means the grid never shows a value as changed from its default.
    ''' </summary>
    Public Overrides Function ShouldSerializeValue(ByVal o As Object) As Boolean
        Return False
    End Function

    Public Property IsReadonlyProperty() As Boolean
        Get
            Return m_isReadonly
        End Get
        Set(ByVal value As Boolean)
            m_isReadonly = value
        End Set
    End Property
End Class
#End Region

Public Class MyFolderNameEditor
    Inherits FolderNameEditor

    ''' <summary>
    ''' Opens the dialog at the current value; on OK it returns the chosen folder, otherwise the
    ''' original value.
    ''' </summary>
    Public Overrides Function EditValue(ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider, ByVal value As Object) As Object
        Try
            Using dlg As New FolderBrowserDialog
            dlg.SelectedPath = value.ToString
            dlg.RootFolder = Environment.SpecialFolder.MyComputer
            dlg.ShowNewFolderButton = True
            ' The dialog text shows the row's display name and its description on separate lines.
            dlg.Description = context.PropertyDescriptor.DisplayName & vbNewLine & context.PropertyDescriptor.Description
            If dlg.ShowDialog() = DialogResult.OK Then
                Return dlg.SelectedPath
            End If
            End Using
        Catch
        End Try
        Return value
    End Function

End Class
