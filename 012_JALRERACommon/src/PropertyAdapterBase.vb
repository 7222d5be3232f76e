' Wraps an arbitrary object as a custom type descriptor so that a property display sees only the
' properties registered through Add. Each registered property gets a display name, category,
' tooltip and read-only state, and the properties keep their registration order. The filtered
' GetProperties overload builds the wrapped descriptors once and caches them; DoRefreshDisplay
' drops that cache and raises RefreshDisplay so the next call rebuilds it. Change notifications
' from the wrapped object are re-raised, and OnPropertyChanged then walks the dependency map to
' refresh dependent values or toggle their read-only state through Enable. PropertyObserver
' instances toggle editability by comparing a source property with a fixed value.
Imports System.ComponentModel
Imports JALRERA.Common.PropertyDescription


Public Class PropertyAdapterBase
    Inherits CustomTypeDescriptor
    Implements INotifyPropertyChanged, INotifyPropertyChanging, PropertyAdapterBase.IRefreshPropertyDisplay, IDisposable

#Region "PropertyDescriptions für Property Change Tracking"
    ''' <summary>
    ''' Shared by every adapter instance and keyed by the concrete adapter type's full name, so
    ''' assigning the property below replaces the texts for all adapters at once.
    ''' </summary>
    Private Shared m_propDescRoot As New PropertyDescRoot

    Public Shared Property PropertyDescriptions() As PropertyDescRoot
        Get
            Return m_propDescRoot
        End Get
        Set(ByVal value As PropertyDescRoot)
            m_propDescRoot = value
        End Set
    End Property

#End Region
#Region "Constructor"
    ''' <summary>
    ''' TryCast leaves either event field as Nothing when the object lacks that interface, and
    ''' assigning a WithEvents field hooks the handlers below to the new object.
    ''' </summary>
    Public Sub New(ByVal o As Object, Optional ByVal desc As String = "")
        m_obj = o
        m_description = desc
        m_objEventObj = TryCast(o, INotifyPropertyChanged)
        m_objEventObj2 = TryCast(o, INotifyPropertyChanging)
    End Sub

#End Region

#Region "Delegates"
    ''' <summary>
    ''' Forwards only events whose sender is the wrapped object itself; the re-raised event also
    ''' reaches OnPropertyChanged and any PropertyObserver through its Handles clause.
    ''' </summary>
    Public Sub HandlePropertyChanged(ByVal sender As Object, ByVal e As PropertyChangedEventArgs) Handles m_objEventObj.PropertyChanged
        If sender Is m_objEventObj Then
            RaiseEvent PropertyChanged(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the changed handler, this forwards every changing notification without checking the
    ''' sender.
    ''' </summary>
    Public Sub HandlePropertyChanging(ByVal sender As Object, ByVal e As PropertyChangingEventArgs) Handles m_objEventObj2.PropertyChanging
        RaiseEvent PropertyChanging(sender, e)
    End Sub

    ''' <summary>
    ''' Each override from here through GetEvents delegates straight to TypeDescriptor for the
    ''' wrapped object, so the display sees its attributes, converter, editor and events unchanged.
    ''' </summary>
    Public Overrides Function GetAttributes() As AttributeCollection
        Return TypeDescriptor.GetAttributes(m_obj, True)
    End Function

    Public Overrides Function GetClassName() As String
        Return TypeDescriptor.GetClassName(m_obj, True)
    End Function

    Public Overrides Function GetComponentName() As String
        Return TypeDescriptor.GetComponentName(m_obj, True)
    End Function

    Public Overrides Function GetConverter() As TypeConverter
        Return TypeDescriptor.GetConverter(m_obj)
    End Function

    Public Overrides Function GetDefaultEvent() As EventDescriptor
        Return TypeDescriptor.GetDefaultEvent(m_obj)
    End Function

    Public Overrides Function GetDefaultProperty() As PropertyDescriptor
        Return TypeDescriptor.GetDefaultProperty(m_obj)
    End Function

    Public Overrides Function GetEditor(ByVal editorBaseType As Type) As Object
        Return TypeDescriptor.GetEditor(m_obj, editorBaseType)
    End Function

    Public Overrides Function GetEvents() As EventDescriptorCollection
        Return TypeDescriptor.GetEvents(m_obj)
    End Function

    Public Overrides Function GetEvents(ByVal attributes() As Attribute) As EventDescriptorCollection
        Return TypeDescriptor.GetEvents(m_obj, attributes)
    End Function


    ''' <summary>
    ''' This overload returns the raw, unfiltered and uncached properties of the wrapped object,
    ''' without the registration or sorting applied by the overload below.
    ''' </summary>
    Public Overrides Function GetProperties() As PropertyDescriptorCollection
        Return TypeDescriptor.GetProperties(m_obj)
    End Function

    ''' <summary>
    ''' Builds the display collection only when the cache is empty; later calls return the cached
    ''' collection whatever attributes are passed, until DoRefreshDisplay or Dispose clears it.
    ''' </summary>
    Public Overrides Function GetProperties(ByVal attributes() As Attribute) As PropertyDescriptorCollection

        If m_myPropColl Is Nothing Then
            ' The field briefly holds the raw collection to drive the loop and is replaced by the
            ' wrapped, sorted collection before the method returns.
            m_myPropColl = TypeDescriptor.GetProperties(m_obj, attributes)

            Dim descriptors As List(Of PropertyDescriptor) = New List(Of PropertyDescriptor)

            For Each pd As PropertyDescriptor In m_myPropColl
                ' Properties never passed to Add are dropped, and so is any property whose
                ' AdjustProperty call failed and returned Nothing.
                If (m_PropertyDictionary.ContainsKey(pd.Name)) Then
                    Dim pdnew As PropertyDescriptor = AdjustProperty(pd)
                    If Not (pdnew Is Nothing) Then
                        descriptors.Add(pdnew)
                    End If
                End If
            Next

            ' Orders by the sort value stamped in Add, so the display shows properties in
            ' registration order rather than the wrapped type's order.
            descriptors.Sort(New PropertyDescriptorWrapperListSorter())
            m_myPropColl = New PropertyDescriptorCollection(descriptors.ToArray())
        End If

        Return m_myPropColl

    End Function

    ''' <summary>
    ''' Every descriptor is treated as owned by the wrapped object, so values are read and written
    ''' there and not on the adapter.
    ''' </summary>
    Public Overrides Function GetPropertyOwner(ByVal pd As PropertyDescriptor) As Object
        Return m_obj
    End Function

    ''' <summary>
    ''' Does nothing before the first filtered GetProperties call, because the wrappers to refresh
    ''' only exist in the cache.
    ''' </summary>
    Public Sub RefreshProperty(ByVal name As String)
        Try
            If m_myPropColl Is Nothing Then Return
            ' The collection's name indexer yields Nothing for an unknown name, which the TryCast
            ' and the check below turn into a silent no-op.
            Dim oDesc As Object = m_myPropColl(name)
            Dim wp As PropertyDescriptorWrapper = TryCast(oDesc, PropertyDescriptorWrapper)
            If Not (wp Is Nothing) Then
                wp.RefreshValue()
            End If
        Catch
            ' Ignore exceptions since they don't always occur - don't know why
        End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing when the cache is not built, the name is unknown or the lookup throws, and
    ''' UpdatePropertyState treats that as "leave the state alone".
    ''' </summary>
    Public Function GetValue(ByVal name As String) As Object
        Try
            If m_myPropColl Is Nothing Then Return Nothing
            Dim oDesc As Object = m_myPropColl(name)
            Dim wp As PropertyDescriptorWrapper = TryCast(oDesc, PropertyDescriptorWrapper)
            If Not (wp Is Nothing) Then
                Return wp.GetValue()
            End If
        Catch
            ' Ignore exceptions since they don't always occur - don't know why
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Removes only the registrations; the cached collection keeps showing the old properties until
    ''' DoRefreshDisplay clears it.
    ''' </summary>
    Public Sub Clear()
        m_PropertyDictionary.Clear()
    End Sub
#End Region

#Region "Membervariables"
    Protected WithEvents m_obj As Object
    Protected WithEvents m_objEventObj As INotifyPropertyChanged
    Protected WithEvents m_objEventObj2 As INotifyPropertyChanging
    ''' <summary>
    ''' Cache of the filtered, wrapped descriptors; Nothing means the next filtered GetProperties
    ''' call rebuilds it.
    ''' </summary>
    Protected m_myPropColl As PropertyDescriptorCollection
    Private m_description As String
#End Region

#Region "CheckSettingsAttribute"

    ''' <summary>
    ''' Marker passed to Add that Add swaps for a read-only attribute; its Name is appended to the
    ''' tooltip.
    ''' </summary>
    Protected Class CheckSettingsAttribute
        Inherits Attribute
        Public Sub New(ByVal cat As String, ByVal name As String, ByVal valid As Boolean)
            m_Category = cat
            m_Name = name
            m_Valid = valid
        End Sub

        ''' <summary>
        ''' A valid setting makes the property editable (ReadOnly No); an invalid one makes it
        ''' read-only (ReadOnly Yes).
        ''' </summary>
        Public ReadOnly Property Attribute() As Attribute
            Get
                If m_Valid Then
                    Return ReadOnlyAttribute.No
                Else
                    Return ReadOnlyAttribute.Yes
                End If
            End Get
        End Property

        Public ReadOnly Property Category() As String
            Get
                Return m_Category
            End Get
        End Property
        Public ReadOnly Property Name() As String
            Get
                Return m_Name
            End Get
        End Property
        Private m_Category As String
        Private m_Name As String
        Private m_Valid As Boolean
    End Class

#End Region

#Region "LicenseCheckAttribute"

    ''' <summary>
    ''' Marker passed to Add; Add replaces it with the LicenseOK result and appends
    ''' LicenseDescription to the tooltip.
    ''' </summary>
    Protected Class LicenseCheckAttribute
        Inherits Attribute
        Public Sub New(ByVal lt As Object)
            m_lt = lt
        End Sub
        ''' <summary>
        ''' Each argument that implements IEnumerable is expanded one level into its items, so lists
        ''' and single license objects can be mixed; this constructor leaves the single license
        ''' field Nothing, so the list path is used.
        ''' </summary>
        Public Sub New(ByVal bOncLicenseNeeded As Boolean, ByVal ParamArray lt As Object())
            m_OneLicenseNeeded = bOncLicenseNeeded
            For Each _l As Object In lt
                Dim lIEnumerable As IEnumerable = TryCast(_l, IEnumerable)
                If lIEnumerable Is Nothing Then
                    m_ltList.Add(_l)
                Else
                    Dim lEmum As IEnumerator = lIEnumerable.GetEnumerator()

                    While lEmum.MoveNext()
                        Dim lLt As Object = lEmum.Current
                        m_ltList.Add(lLt)
                    End While

                End If
            Next
        End Sub

        ''' <summary>
        ''' With several licenses the texts are joined with " ODER " when one license suffices and "
        ''' UND " when all are needed; an empty list gives an empty string.
        ''' </summary>
        Public Overridable ReadOnly Property LicenseDescription() As String
            Get
                If m_lt IsNot Nothing Then
                    Return ServiceManager.LicenseService.LicenseText(m_lt)
                Else
                    Dim sb As New Text.StringBuilder
                    Dim bHasFirst As Boolean = False
                    For Each lt As Object In m_ltList
                        If bHasFirst Then
                            If m_OneLicenseNeeded Then
                                sb.Append(" ODER ")
                            Else
                                sb.Append(" UND ")
                            End If
                        End If
                        bHasFirst = True
                        sb.Append(ServiceManager.LicenseService.LicenseText(lt))
                    Next
                    Return sb.ToString()
                End If
            End Get
        End Property

        ''' <summary>
        ''' For example, with license A present and B missing, one-needed mode returns No at A
        ''' (editable) and all-needed mode returns Yes at B (read-only).
        ''' </summary>
        Public Overridable ReadOnly Property LicenseOK() As Attribute
            Get
                If m_lt IsNot Nothing Then
                    If ServiceManager.LicenseService.ExistsLicense(m_lt) Then
                        Return ReadOnlyAttribute.No
                    Else
                        Return ReadOnlyAttribute.Yes
                    End If
                Else
                    For Each lt As Object In m_ltList
                        If m_OneLicenseNeeded Then
                            If ServiceManager.LicenseService.ExistsLicense(lt) Then
                                Return ReadOnlyAttribute.No
                            End If
                        Else
                            If Not ServiceManager.LicenseService.ExistsLicense(lt) Then
                                Return ReadOnlyAttribute.Yes
                            End If
                        End If
                    Next
                    ' Reached only when no early return fired, including an empty list: one-needed
                    ' mode then found no license and gives read-only, while all-needed mode found
                    ' none missing and gives editable.
                    If m_OneLicenseNeeded Then
                        Return ReadOnlyAttribute.Yes
                    Else
                        Return ReadOnlyAttribute.No
                    End If
                End If
            End Get
        End Property

        Private m_lt As Object = Nothing
        Private m_ltList As New List(Of Object)
        Private m_OneLicenseNeeded As Boolean = True
    End Class

#End Region

    ''' <summary>
    ''' Registration record per property; AdjustProperty turns it into attributes on the wrapped
    ''' descriptor.
    ''' </summary>
    Protected Class PropertyItem
        Public Category As String
        Public Name As String
        Public DisplayName As String
        Public Description As String
        Public Attributes As Attribute()
        Public SortValue As Integer
    End Class


    ''' <summary>
    ''' Keyed by the wrapped object's property name; only these names survive the filtered
    ''' GetProperties.
    ''' </summary>
    Protected m_PropertyDictionary As New Dictionary(Of String, PropertyItem)

    ''' <summary>
    ''' The display name and tooltip come from the shared description store, and the texts given
    ''' here are only recorded there as originals; re-adding a name overwrites its earlier
    ''' registration.
    ''' </summary>
    Public Sub Add(ByVal category As String, ByVal name As String, ByVal displayName As String, ByVal description As String, ByVal ParamArray attributes As Attribute())

        Dim pd As PropertyDescItem = PropertyDescriptions(Me.GetType.FullName).Item(name)
        Dim pdr As PropertyDescription.PropertyDesc = PropertyDescriptions(Me.GetType.FullName)
        pdr.Description = m_description
        pd.OriginalName = displayName
        pd.OriginalDescription = description
        ' Both helpers rewrite the attributes array in place, so the array stored below already
        ' holds ReadOnly attributes instead of the markers.
        Dim sLicense As String = AdjustLicenseAttributes(attributes)
        Dim sSetting As String = AdjustSystemAttributes(attributes)

        Dim pi As New PropertyItem
        pi.Category = category
        pi.Name = name
        pi.DisplayName = pd.Name
        ' With a stored description "X", one license and one setting, the tooltip becomes
        ' "X[Lizenz: L ][Systemeinstellung: S ]"; each helper leaves a trailing space after every
        ' entry.
        Dim sTip As String = String.Format("{0}", pd.Description)
        If sLicense.Length > 0 Then
            sTip &= String.Format("[Lizenz: {0}]", sLicense)
        End If

        If sSetting.Length > 0 Then
            sTip &= String.Format("[Systemeinstellung: {0}]", sSetting)
        End If

        pi.Description = sTip
        pi.Attributes = attributes
        ' The sort value is the count before insertion, so adding A then B gives 0 and 1;
        ' re-adding A afterwards gives A the value 2 and moves it after B.
        pi.SortValue = m_PropertyDictionary.Keys.Count
        m_PropertyDictionary(name) = pi

    End Sub

    ''' <summary>
    ''' Replaces every license marker with its ReadOnly result and concatenates each marker's
    ''' description followed by a space; a Nothing array yields an empty string.
    ''' </summary>
    Private Function AdjustLicenseAttributes(ByRef attributes() As Attribute) As String
        If attributes Is Nothing Then Return ""
        Dim sLicense As String = ""
        For idx As Integer = 0 To attributes.Count() - 1
            If TypeOf attributes(idx) Is LicenseCheckAttribute Then
                Dim LicenseAttribute As LicenseCheckAttribute = TryCast(attributes(idx), LicenseCheckAttribute)
                attributes(idx) = LicenseAttribute.LicenseOK
                sLicense = sLicense & LicenseAttribute.LicenseDescription & " "
            End If
        Next
        Return sLicense
    End Function

    ''' <summary>
    ''' Same in-place replacement for setting markers, collecting each marker's Name followed by a
    ''' space.
    ''' </summary>
    Private Function AdjustSystemAttributes(ByRef attributes() As Attribute) As String
        If attributes Is Nothing Then Return ""
        Dim sSetting As String = ""
        For idx As Integer = 0 To attributes.Count() - 1
            If TypeOf attributes(idx) Is CheckSettingsAttribute Then
                Dim CheckSettingsAttribute As CheckSettingsAttribute = TryCast(attributes(idx), CheckSettingsAttribute)
                attributes(idx) = CheckSettingsAttribute.Attribute
                sSetting = sSetting & CheckSettingsAttribute.Name & " "
            End If
        Next
        Return sSetting
    End Function

    ''' <summary>
    ''' Unregistered names are ignored. The new attribute array replaces the registration, but
    ''' cached wrappers keep their old attributes, so the change shows only once DoRefreshDisplay
    ''' rebuilds the collection.
    ''' </summary>
    Public Sub Enable(ByVal name As String, ByVal enabled As Boolean)
        If m_PropertyDictionary.Keys.Contains(name) Then
            Dim pi As PropertyItem = m_PropertyDictionary(name)
            Dim lNewAttrs As New List(Of Attribute)
            For Each attr As Attribute In pi.Attributes
                ' Matches by reference, so only the shared ReadOnlyAttribute.Yes and No instances
                ' are removed; the license and settings helpers produce exactly those instances.
                If attr IsNot ReadOnlyAttribute.Yes AndAlso attr IsNot ReadOnlyAttribute.No Then
                    lNewAttrs.Add(attr)
                End If
            Next

            If enabled Then
                lNewAttrs.Add(ReadOnlyAttribute.No)
            Else
                lNewAttrs.Add(ReadOnlyAttribute.Yes)
            End If

            pi.Attributes = lNewAttrs.ToArray()
            RefreshProperty(name)
        End If
    End Sub

    ' MemberDescriptor vom Wrapper überarbeiten
    Protected Function AdjustProperty(ByVal pdOrig As PropertyDescriptor) As PropertyDescriptor

        ' Attributes are gathered in this order: display name, category, description, the
        ' registered attributes, then the Boolean converter.
        Try
            Dim attributes As New List(Of Attribute)
            Dim pi As PropertyItem = m_PropertyDictionary(pdOrig.Name)

            If Not String.IsNullOrEmpty(pi.DisplayName) Then
                attributes.Add(New DisplayNameAttribute(pi.DisplayName))
            End If

            If Not String.IsNullOrEmpty(pi.Category) Then
                attributes.Add(New CategoryAttribute(pi.Category))
            End If

            If Not String.IsNullOrEmpty(pi.Description) Then
                attributes.Add(New DescriptionAttribute(pi.Description))
            End If

            If Not pi.Attributes Is Nothing Then
                attributes.AddRange(pi.Attributes)
            End If

            ' Matches any property whose type name is Boolean.
            If pdOrig.PropertyType.Name = "Boolean" Then
                attributes.Add(New TypeConverterAttribute(GetType(YesNoTypeConverter)))
            End If

            ' The current value is read once here, when the cache is built; the sort value is
            ' carried over so the sorter can order the wrappers.
            Return New PropertyDescriptorWrapper(pdOrig, m_obj, pdOrig.GetValue(m_obj), pdOrig.Name, pdOrig.PropertyType, attributes.ToArray()) With {.m_sortVal = pi.SortValue}
        Catch ex As Exception
            ' Any failure, such as a getter that throws, is logged and turns into Nothing, so
            ' GetProperties leaves that property out rather than failing.
            Log.Debug(ex, "", "")
        End Try
        Return Nothing

    End Function


#Region "Property Changed into UI"

    ''' <summary>
    ''' Exposes the wrapped object; PropertyObserver reads source values from it by reflection.
    ''' </summary>
    Public ReadOnly Property [Object]() As Object
        Get
            Return m_obj
        End Get
    End Property

    ''' <summary>
    ''' Clearing the cache first makes any GetProperties call triggered by RefreshDisplay rebuild
    ''' the wrappers with current attributes and values.
    ''' </summary>
    Public Sub DoRefreshDisplay()
        m_myPropColl = Nothing

        RaiseEvent RefreshDisplay()
    End Sub

    ''' <summary>
    ''' Aborts by throwing an ApplicationException with the message "Canceled", which the caller up
    ''' the stack has to handle.
    ''' </summary>
    Protected Sub CancelPropertyChanging()
        Throw New ApplicationException("Canceled")
    End Sub

    ''' <summary>
    ''' Runs on the adapter's own PropertyChanged event, which HandlePropertyChanged raises for
    ''' changes on the wrapped object; value refreshes and state updates use the cache before it is
    ''' cleared at the end.
    ''' </summary>
    Public Overridable Sub OnPropertyChanged(ByVal sender As Object, ByVal e As PropertyChangedEventArgs) Handles Me.PropertyChanged
        If e.PropertyName IsNot Nothing AndAlso Me.m_DependencyMap.ContainsKey(e.PropertyName) Then
            For Each dep As PropertyDependency In Me.m_DependencyMap(e.PropertyName)
                If dep.UpdateValue Then
                    Me.RefreshProperty(dep.DependentPropertyName)
                End If
                If dep.UpdateState Then
                    Me.UpdatePropertyState(dep.DependentPropertyName, e.PropertyName, dep.EnableOnTrue, dep.EnableOnFalse, dep.AcceptAnyType)
                End If
            Next

        End If

        ' Called for every change, including names with no dependencies and a Nothing name.
        Me.DoRefreshDisplay()
    End Sub

    ''' <summary>
    ''' Re-applies every state dependency without any property change, for example to set the
    ''' initial enabled states; dependencies that only refresh values are skipped.
    ''' </summary>
    Public Sub UpdatePropertiesState()
        For Each depName As String In m_DependencyMap.Keys
            For Each dep As PropertyDependency In Me.m_DependencyMap(depName)
                If dep.UpdateState Then
                    Me.UpdatePropertyState(dep.DependentPropertyName, depName, dep.EnableOnTrue, dep.EnableOnFalse, dep.AcceptAnyType)
                End If
            Next
        Next
        Me.DoRefreshDisplay()
    End Sub

    ''' <summary>
    ''' Takes its source value from the cached wrappers through GetValue, so it has no effect before
    ''' the first filtered GetProperties call.
    ''' </summary>
    Protected Sub UpdatePropertyState(ByVal propertyName As String, ByVal valuePropertyName As String, ByVal enableOnTrue As Boolean, ByVal enableOnFalse As Boolean, ByVal acceptAnyType As Boolean)
        Dim propertyValue As Object = Me.GetValue(valuePropertyName)
        If propertyValue IsNot Nothing Then
            ' Non-Boolean values pass only with acceptAnyType and then go through CBool; for
            ' example 3 converts to True, so an enable-on-true dependency enables the property and
            ' an enable-on-false one disables it.
            If TypeOf (propertyValue) Is Boolean OrElse acceptAnyType Then
                If enableOnTrue Then
                    If CBool(propertyValue) = True Then
                        Me.Enable(propertyName, True)
                    Else
                        Me.Enable(propertyName, False)
                    End If
                End If
                If enableOnFalse Then
                    If CBool(propertyValue) = False Then
                        Me.Enable(propertyName, True)
                    Else
                        Me.Enable(propertyName, False)
                    End If
                End If
            End If
        End If

    End Sub


    ''' <summary>
    ''' PropertyChanged and PropertyChanging re-raise the wrapped object's notifications;
    ''' RefreshDisplay is raised only by DoRefreshDisplay.
    ''' </summary>
    Public Event PropertyChanged(ByVal sender As Object, ByVal e As PropertyChangedEventArgs) Implements INotifyPropertyChanged.PropertyChanged
    Public Event RefreshDisplay() Implements IRefreshPropertyDisplay.RefreshDisplay
    Public Event PropertyChanging(ByVal sender As Object, ByVal e As PropertyChangingEventArgs) Implements INotifyPropertyChanging.PropertyChanging
#End Region

#Region "IDisposable-Implementierung"

    ''' <summary>
    ''' Setting the WithEvents fields to Nothing unhooks the handlers from the wrapped object, and
    ''' clearing the dependency map stops further state updates.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                ' Dispose other managed resources.
                Me.m_obj = Nothing
                Me.m_description = Nothing
                Me.m_objEventObj = Nothing
                Me.m_objEventObj2 = Nothing

                If Not Me.m_myPropColl Is Nothing Then
                    Me.m_myPropColl.Clear()
                    Me.m_myPropColl = Nothing
                End If

                Me.m_DependencyMap.Clear()
            End If

            ' Release references to members of unmanaged types.
        End If
        Me.disposedValue = True
    End Sub

    ''' <summary>
    ''' Adds value-refresh dependencies: each later change of propertyName calls RefreshProperty for
    ''' every listed name; the same name can be added more than once.
    ''' </summary>
    Public Sub AddDependencies(ByVal propertyName As String, ByVal ParamArray dependentProperties As String())
        If Not Me.m_DependencyMap.ContainsKey(propertyName) Then
            Me.m_DependencyMap(propertyName) = New List(Of PropertyDependency)
        End If
        For Each d As String In dependentProperties
            Dim dep As New PropertyDependency
            With dep
                .DependentPropertyName = d
                .UpdateValue = True
            End With
            Me.m_DependencyMap(propertyName).Add(dep)
        Next
    End Sub

    ''' <summary>
    ''' Keyed by the source property, so a change of valueProperty re-evaluates whether propertyName
    ''' is editable, enabling it while the value is True.
    ''' </summary>
    Public Sub EnabledIfTrue(ByVal propertyName As String, ByVal valueProperty As String, Optional ByVal acceptAnyType As Boolean = False)
        If Not Me.m_DependencyMap.ContainsKey(valueProperty) Then
            Me.m_DependencyMap(valueProperty) = New List(Of PropertyDependency)
        End If

        Dim dep As New PropertyDependency()
        With dep
            .DependentPropertyName = propertyName
            .UpdateState = True
            .EnableOnTrue = True
            .AcceptAnyType = acceptAnyType
        End With
        Me.m_DependencyMap(valueProperty).Add(dep)
    End Sub

    ''' <summary>
    ''' Mirror of EnabledIfTrue: propertyName is editable while valueProperty is False.
    ''' </summary>
    Public Sub EnabledIfFalse(ByVal propertyName As String, ByVal valueProperty As String, Optional ByVal acceptAnyType As Boolean = False)
        If Not Me.m_DependencyMap.ContainsKey(valueProperty) Then
            Me.m_DependencyMap(valueProperty) = New List(Of PropertyDependency)
        End If

        Dim dep As New PropertyDependency()
        With dep
            .DependentPropertyName = propertyName
            .UpdateState = True
            .EnableOnFalse = True
            .AcceptAnyType = acceptAnyType
        End With
        Me.m_DependencyMap(valueProperty).Add(dep)
    End Sub


    ''' <summary>
    ''' Maps a source property name to the dependencies its change triggers, filled by
    ''' AddDependencies, EnabledIfTrue and EnabledIfFalse.
    ''' </summary>
    Private m_DependencyMap As New Dictionary(Of String, List(Of PropertyDependency))
    ''' <summary>
    ''' Flags read by OnPropertyChanged and UpdatePropertiesState: UpdateValue triggers a refresh,
    ''' and UpdateState triggers an enable toggle that follows EnableOnTrue or EnableOnFalse.
    ''' </summary>
    Public Class PropertyDependency
        Public DependentPropertyName As String
        Public UpdateValue As Boolean
        Public UpdateState As Boolean
        Public EnableOnTrue As Boolean
        Public EnableOnFalse As Boolean
        Public StateValuePropertyName As String
        Public AcceptAnyType As Boolean
    End Class

    ''' <summary>
    ''' Toggles one property's editability depending on whether a source property equals a fixed
    ''' value, re-evaluated on each change of that source.
    ''' </summary>
    Public Class PropertyObserver
        Public Enum ActionType As Integer
            DisableIfContainsValue = 0
            EnableIfContainsValue = 1
        End Enum

        Private WithEvents m_pa As PropertyAdapterBase
        Dim m_srcPropName As String
        Dim m_destPropName As String
        Dim m_srcPropVal As Object
        Private m_actionType As ActionType
        ''' <summary>
        ''' Evaluates once immediately, so the initial state is right, but does not refresh the
        ''' display itself.
        ''' </summary>
        Public Sub New(ByVal pa As PropertyAdapterBase, ByVal destPropName As String, ByVal propName As String, ByVal Action As ActionType, ByVal srcPropVal As Object)
            Me.m_pa = pa
            Me.m_destPropName = destPropName
            Me.m_srcPropVal = srcPropVal
            Me.m_srcPropName = propName
            Me.m_actionType = Action
            Me.DoAction()
        End Sub

        ''' <summary>
        ''' Reacts to the adapter's re-raised event and then refreshes the display so the new
        ''' read-only attribute becomes visible.
        ''' </summary>
        Private Sub On_PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Handles m_pa.PropertyChanged
            If e.PropertyName = Me.m_srcPropName Then
                Me.DoAction()
                Me.m_pa.DoRefreshDisplay()
            End If
        End Sub
        Public Overridable Sub DoAction()
            Try
                If Not Me.m_pa Is Nothing AndAlso Not Me.m_pa.Object Is Nothing Then
                    ' Reads the source value by reflection straight from the wrapped object, so
                    ' unlike GetValue it works before the descriptor cache exists; an unknown
                    ' property name is ignored.
                    Dim pi As System.Reflection.PropertyInfo = Me.m_pa.Object.GetType().GetProperty(Me.m_srcPropName)
                    If Not pi Is Nothing Then
                        Dim objVal As Object = pi.GetValue(Me.m_pa.Object, Nothing)
                        Select Case Me.m_actionType
                            Case ActionType.DisableIfContainsValue
                                ' Val compares numerically: a source value of 2 and a reference of
                                ' "2" both give 2 and count as equal, and text without a leading
                                ' number gives 0.
                                If Val(objVal) = Val(Me.m_srcPropVal) Then
                                    Me.m_pa.Enable(Me.m_destPropName, False)
                                Else
                                    Me.m_pa.Enable(Me.m_destPropName, True)
                                End If
                            Case ActionType.EnableIfContainsValue
                                If Val(objVal) = Val(Me.m_srcPropVal) Then
                                    Me.m_pa.Enable(Me.m_destPropName, True)
                                Else
                                    Me.m_pa.Enable(Me.m_destPropName, False)
                                End If
                        End Select
                    End If
                End If
            Catch
                ' Ignore exceptions since they don't always occur - don't know why
            End Try

        End Sub

    End Class

    ''' <summary>
    ''' The observer is not stored, but its handler on this adapter's PropertyChanged event keeps it
    ''' alive for as long as the adapter raises events.
    ''' </summary>
    Public Sub EnableIfEqual(ByVal destPropName As String, ByVal srcPropName As String, ByVal srcPropVal As Object)
        Dim pop As PropertyObserver = New PropertyObserver(Me, destPropName, srcPropName, PropertyObserver.ActionType.EnableIfContainsValue, srcPropVal)
    End Sub

    Public Sub DisableIfEqual(ByVal destPropName As String, ByVal srcPropName As String, ByVal srcPropVal As Object)
        Dim pop As PropertyObserver = New PropertyObserver(Me, destPropName, srcPropName, PropertyObserver.ActionType.DisableIfContainsValue, srcPropVal)
    End Sub


#Region "IDisposable Support"
    ''' <summary>
    ''' Dispose(Boolean) checks this flag, so the cleanup runs at most once.
    ''' </summary>
    Private disposedValue As Boolean = False ' To detect redundant calls

    ''' <summary>
    ''' SuppressFinalize is called even though the class declares no finalizer.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Orders descriptors by the sort value that AdjustProperty copied into each wrapper.
    ''' </summary>
    Protected Class PropertyDescriptorWrapperListSorter
        Implements IComparer(Of PropertyDescriptor)

        Public Function Compare(ByVal x As PropertyDescriptor, ByVal y As PropertyDescriptor) As Integer Implements System.Collections.Generic.IComparer(Of System.ComponentModel.PropertyDescriptor).Compare
            ' Nothing sorts before any descriptor, and two Nothing entries compare equal.
            If (x Is Nothing) AndAlso (y IsNot Nothing) Then Return -1
            If (x IsNot Nothing) AndAlso (y Is Nothing) Then Return 1
            If (x Is Nothing) AndAlso (y Is Nothing) Then Return 0

            ' The cast assumes every descriptor is a PropertyDescriptorWrapper, which holds for
            ' collections built by GetProperties since AdjustProperty produces only wrappers.
            Dim p1 As PropertyDescriptorWrapper = CType(x, PropertyDescriptorWrapper)
            Dim p2 As PropertyDescriptorWrapper = CType(y, PropertyDescriptorWrapper)

            If p1.m_sortVal > p2.m_sortVal Then
                Return 1
            ElseIf p1.m_sortVal < p2.m_sortVal Then
                Return -1
            Else
                Return 0
            End If

        End Function

    End Class

    ''' <summary>
    ''' Lets a display hear that it should reload properties, raised through DoRefreshDisplay.
    ''' </summary>
    Public Interface IRefreshPropertyDisplay
        Event RefreshDisplay()
    End Interface

End Class
