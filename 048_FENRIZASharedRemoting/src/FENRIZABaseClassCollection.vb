Option Strict On

Imports System.ComponentModel
Imports System.Collections.ObjectModel
Imports System.Reflection
Imports System.Text
Imports System.Windows.Forms

Imports FENRIZA.Shared

Imports ElvaRo


Imports PTGCSLib


Imports FENRIZA.SharedRemoting.Attributes
Imports System.Xml
Imports System.Data.SqlClient


''' <summary>
''' This cBaseClassCollection holds several FENRIZABaseClassItem derived objects
''' </summary>
<Serializable()> _
<Bindable(True)> _
Public MustInherit Class FENRIZABaseClassCollection(Of T As {FENRIZABaseClassItem})
    Inherits KeyedCollection(Of Integer, T)
    Implements IDisposable, IPTGBaseClassCollection

    ''' <summary>
    ''' Items are keyed by ID. Items created here get negative IDs until saved, and positive IDs
    ''' come from the database.
    ''' </summary>
    Event BaseItemChanged(ByVal sender As Object, ByVal e As BaseItemChangedEventArgs) Implements IPTGBaseClassCollection.BaseItemChanged
    Event ItemAdded(ByVal sender As Object, ByVal e As ItemAddedEventArgs) Implements IPTGBaseClassCollection.ItemAdded
    Event ItemRemoved(ByVal sender As Object, ByVal e As ItemRemovedEventArgs) Implements IPTGBaseClassCollection.ItemRemoved
    Event ChildAdded(ByVal sender As Object, ByVal e As ItemAddedEventArgs) Implements IPTGBaseClassCollection.ChildAdded
    Event ChildChanged(ByVal sender As Object, ByVal e As BaseItemChangedEventArgs) Implements IPTGBaseClassCollection.ChildChanged
    Event ChildRemoved(ByVal sender As Object, ByVal e As ItemRemovedEventArgs) Implements IPTGBaseClassCollection.ChildRemoved
    Event NewChildSaved(ByVal sender As Object, ByVal e As ItemAddedEventArgs) Implements IPTGBaseClassCollection.NewChildSaved

    Event PercentDoneNotification(ByVal sender As Object, ByVal e As PercentDoneNotificationEventArgs) Implements IPTGBaseClassCollection.PercentDoneNotification
    Event Disposed(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' This is not cleared when items are added or removed, so it only describes the order as of
    ''' the last Sort. Binary searches trust it.
    ''' </summary>
    Protected _ActiveSortString As String = String.Empty ' Index No 1 Is the Active sort string for Finding items quickly
    ''' <summary>
    ''' This is True only while Load runs.
    ''' </summary>
    Protected _bSuppressDirty As Boolean = False
    Protected _ChildrenDirty As Boolean = False
    Protected _CollectionChanged As Boolean = False
    Protected _DataBaseGetter As FastPropertyGetHandler = Nothing
    Protected _GlobalClassFieldGetter As FastPropertyGetHandler = Nothing
    Protected _GlobalClassGetter As FastPropertyGetHandler = Nothing
    Protected _InstanceCreateDelegate As InstantiateObjectHandler = Nothing
    ''' <summary>
    ''' The capacity is the item type's field count, with load factor 0.5, trading memory for fewer
    ''' collisions.
    ''' </summary>
    Protected _SingleItemFieldGetters As New Hashtable(GetType(T).GetFields(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic).Length, 0.5F) ' Hash to hold our Field Getters
    Protected _ChildForeignKeyPropertyCollection As ArrayList = Nothing ' ArrayList of PropertyDescriptors that are foreign key child collections
    Protected _ChildTablePropertyCollection As ArrayList = Nothing ' ArrayList of PropertyDescriptors that are child collections
    Protected _TableAttribs As FENRIZATableInfo = Nothing

    Protected _DB_ As FENRIZADataBase
    Protected _HasGlobalClass As Boolean = False
    Protected _LoadOnDemandMode As Boolean = False
    ''' <summary>
    ''' This starts at 0, and GetNextNewID decrements it before returning. New items therefore get
    ''' -1, -2, -3 in turn, and these keys never repeat within one instance.
    ''' </summary>
    Protected _LowestNegativeID As Integer = 0
    Protected _ParentItem As FENRIZABaseClassItem = Nothing
    Protected _FENRIZAClassInstanceID As Guid = Guid.NewGuid()
    Protected _SilentAddUpdateEvents As Boolean = False ' Leave it to CONTAINER to have to deal with these events
    ''' <summary>
    ''' These are names of database columns that Load does not copy into items. Both constructors
    ''' add ID.
    ''' </summary>
    Protected _ExclusionKeys As New List(Of String)

    ''' <summary>
    ''' These fields hold state for Refresh only and are not carried through serialization.
    ''' </summary>
    <NonSerialized()> _
    Private _DBColumns As ArrayList = Nothing
    <NonSerialized()> _
    Private _LastLoadCommandText As String = Nothing
    <NonSerialized()> _
    Private _LastLoadCommandType As Data.CommandType = Nothing
    <NonSerialized()> _
    Private _LastLoadParameters As Data.Common.DbParameterCollection = Nothing

    ''' <summary>
    ''' Collections below this count are scanned in GetItemByFieldValue instead of being sorted.
    ''' </summary>
    Protected Const _BinarySearchThreshold As Integer = 25

    ''' <summary>
    ''' This is the key for the Performance field list cache.
    ''' </summary>
    Private _name As String = Me.GetType().Name

    Private disposedValue As Boolean = False        ' To detect redundant calls

    Private _validationParser As FENRIZAParser = Nothing

    Private _recordChanges As Boolean = False

    ''' <summary>
    ''' Without a database here, _DB comes from the global class.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' Make Sure That we never save down THE ID of an item.
        AddExclusionKey("ID")

    End Sub

    ''' <summary>
    ''' Link to a DataBase
    ''' </summary>
    ''' <param name="pDB">FENRIZADataBase</param>
    ''' <remarks>Can we put a DataBase reference in this class to allow it to load and save itself</remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase)
        MyBase.New()

        ' With a global class, the database argument is not stored. _DB then reads the Database
        ' property of the global class on each access.
        If (GetGlobalClass() Is Nothing) Then
            _DB_ = pDB
        End If

        AddExclusionKey("ID")

    End Sub

    Public Overridable Sub Init()

        ' Init must run before items are created: CreateTypeInstance branches on _HasGlobalClass,
        ' and Load uses the delegate only when it is set here.
        _HasGlobalClass = Not (GetGlobalClass() Is Nothing)
        _InstanceCreateDelegate = DynamicCalls.CreateInstantiateObjectHandler(GetType(T))

    End Sub

    Public ReadOnly Property _DB() As FENRIZADataBase
        Get
            If _DB_ Is Nothing Then
                If _DataBaseGetter Is Nothing Then
                    Dim lObject As Object = GetGlobalClass()

                    If lObject Is Nothing Then Return Nothing

                    ' The Database getter is built from the global class's runtime type on first
                    ' use and reused afterwards.
                    _DataBaseGetter = ElvaRo.Shared.GetPropertyGetterByTypeAndName(lObject.GetType, "Database")
                    Return DirectCast(_DataBaseGetter(lObject), FENRIZADataBase)
                Else
                    Return DirectCast(_DataBaseGetter(GetGlobalClass()), FENRIZADataBase)
                End If
            Else
                Return _DB_
            End If
        End Get
    End Property


    Public Function GetGlobalClass() As Object Implements IPTGBaseClassCollection.GetGlobalClass
        If _GlobalClassGetter Is Nothing Then
            ' A GlobalClass property is preferred and its getter is cached. A public GlobalClass
            ' field is read by reflection on every call and never cached.
            Dim pi As PropertyInfo = Me.GetType.GetProperty("GlobalClass")

            If pi IsNot Nothing Then
                _GlobalClassGetter = DynamicCalls.GetPropertyGetter(pi)

                ' This getter lets Load and CreateTypeInstance read _GlobalClass directly. It is
                ' only set up when a GlobalClass property exists.
                Dim fi As FieldInfo = Me.GetType.GetField("_GlobalClass", BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.IgnoreCase)
                If fi IsNot Nothing Then
                    _GlobalClassFieldGetter = DynamicCalls.CreateFieldGetHandler(Me.GetType, fi)
                End If

                Return _GlobalClassGetter(Me)
            End If

            ' If you find that your global class is not set, make sure you
            ' have a Global Class Property defined or a field named GlobalClass
            ' within your collection
            Dim fi2 As FieldInfo = Me.GetType.GetField("GlobalClass")
            If fi2 IsNot Nothing Then
                Return (fi2.GetValue(Me))
            End If

            Return Nothing

        Else
            Return _GlobalClassGetter(Me)
        End If

    End Function

    Public Property CollectionChanged() As Boolean Implements IPTGBaseClassCollection.CollectionChanged
        Get
            ' We Want to be able to get the value of the collection changed functionality
            ' and check it with your variable but then automatically reset it to false
            ' this was so the Filter Grid Collection can but updated from user entry on
            ' the screen
            Dim lbValue As Boolean

            If _CollectionChanged Then
                lbValue = True
            Else
                lbValue = False
            End If

            ' Reading returns the flag and clears it, so a second read returns False until
            ' something sets it again.
            If _CollectionChanged Then _CollectionChanged = False

            Return lbValue

        End Get
        Set(ByVal Value As Boolean)
            _CollectionChanged = Value
        End Set
    End Property

    Public ReadOnly Property IDFieldName() As String Implements IPTGBaseClassCollection.IDFieldName
        Get
            ' The first character of the item type name is dropped, so item type cOrder gives
            ' OrderID.
            Return GetType(T).Name.Substring(1) & "ID"
        End Get
    End Property


    <Bindable(False)> _
    Public Property IsDirty() As Boolean Implements IPTGBaseClassCollection.IsDirty
        Get
            Return _ChildrenDirty
        End Get
        Set(ByVal value As Boolean)
            ' By setting the Collection Changed Flag to another value
            ' we can assume that this value is false and now it is being
            ' forced true by the developer because of a recent change
            ' so any ORM mapping persistence code should watch for this 
            ' value and determine if a recent change was from outside on
            ' of the collection pattern
            _ChildrenDirty = value

            ' If this class has a parent make sure that the parent knows
            ' that a child collection has changed
            If (ParentItem IsNot Nothing) Then
                ' Marking the collection dirty marks its parent item and, through
                ' SetForeignParentsDirtyFlag, its cascade-save foreign parents. That call throws
                ' if a matching _FKP_ field is missing.
                ParentItem.ChildrenDirty = value
                SetForeignParentsDirtyFlag(value)
            End If
        End Set
    End Property

    <Bindable(False)> _
    Public Shadows ReadOnly Property Items() As IList(Of T)
        Get
            Return MyBase.Items
        End Get
    End Property

    Public Function GetFirstItemInCollection() As IPTGBaseClassItem
        If (MyBase.Items.Count = 0) Then
            Return Nothing
        End If

        Return DirectCast(MyBase.Items(0), IPTGBaseClassItem)
    End Function

    Public Property LoadOnDemandMode() As Boolean Implements IPTGBaseClassCollection.LoadOnDemandMode
        Get
            Return _LoadOnDemandMode
        End Get
        Set(ByVal Value As Boolean)
            ' A change of mode is the perfect chance to CLEAR ALL ITEMS
            If (Not (Value = _LoadOnDemandMode)) Then
                ' Changing the mode clears all items; setting the same value keeps them.
                _LoadOnDemandMode = Value
                Clear()
            End If
        End Set
    End Property

    <Bindable(False)> _
    <ListBindable(False)> _
    <Browsable(False)> _
    Public Property ParentItem() As FENRIZABaseClassItem Implements IPTGBaseClassCollection.ParentItem
        Get
            Return _ParentItem
        End Get
        Set(ByVal Value As FENRIZABaseClassItem)
            _ParentItem = Value
            If _ParentItem IsNot Nothing Then
                ' A recording parent starts recording here. A parent that is not recording does
                ' not stop it.
                If _ParentItem.IsRecording Then
                    Me.StartRecording()
                End If
            End If
        End Set
    End Property

    <Bindable(False)> _
    Public ReadOnly Property FENRIZAClassInstanceID() As String Implements IPTGBaseClassCollection.FENRIZAClassInstanceID
        Get
            Return _FENRIZAClassInstanceID.ToString
        End Get
    End Property

    Public Property SilentChildAddUpdateEvents() As Boolean Implements IPTGBaseClassCollection.SilentChildAddUpdateEvents
        Get
            Return _SilentAddUpdateEvents
        End Get
        Set(ByVal Value As Boolean)
            _SilentAddUpdateEvents = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns an array list of PropertyDescriptors with DBColumn Attributes
    ''' </summary>
    ''' <returns>ArrayList of PropertyDescriptor</returns>
    <Bindable(False)> _
    Protected Overridable Function DBColumnProperties() As ArrayList
        ' The list is cached per instance but rebuilt while empty, so a type with no DBColumn
        ' properties is scanned on every call.
        If _DBColumns Is Nothing OrElse _DBColumns.Count = 0 Then
            _DBColumns = New ArrayList()

            Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(GetType(T))

            ' Get our DBColumns from the item
            ' So that if we do not have an over ride it only needs to
            ' happen once.

            Dim prop As PropertyDescriptor
            For Each prop In props

                ' The developer should be able to set that a field is NOT a database item 
                If Not IsNothing(prop.Attributes(GetType(DBColumn))) Then
                    _DBColumns.Add(prop)
                End If
            Next

        End If

        Return _DBColumns
    End Function

    Private Function IPTGBaseClassCollection_DBColumnProperties() As ArrayList Implements IPTGBaseClassCollection.DBColumnProperties
        Return DBColumnProperties()
    End Function

    ''' <summary>
    ''' This is shared and uncached so that GetCSVListOfDBFieldsAsChildQuery can run without an
    ''' instance.
    ''' </summary>
    Private Shared Function GetDBColumnProperties() As ArrayList

        Dim _DBColumns As New ArrayList()

        Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(GetType(T))

        ' Get our DBColumns from the item

        Dim prop As PropertyDescriptor
        For Each prop In props

            ' The developer should be able to set that a field is NOT a database item 
            If Not IsNothing(prop.Attributes(GetType(DBColumn))) Then
                _DBColumns.Add(prop)
            End If
        Next

        Return _DBColumns
    End Function

    ''' <summary>
    ''' ArrayList of PropertyDescriptors that are loaded from the query but are not DB columns of the table
    ''' </summary>
    <Bindable(False)> _
    Protected Overridable Function QueryExtraColumnProperties() As ArrayList
        ' This returns Nothing rather than an empty list when no property is marked, and callers
        ' test for Nothing.
        Dim results As ArrayList = Nothing
        Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(GetType(T))

        For Each prop As PropertyDescriptor In props
            If Not IsNothing(prop.Attributes(GetType(QueryExtraColumn))) Then
                If (results Is Nothing) Then
                    results = New ArrayList
                End If
                results.Add(prop)
            End If
        Next

        Return results
    End Function

    Public Sub SetAllBaseObjectsReadOnly(ByVal pbReadonly As Boolean) Implements IPTGBaseClassCollection.SetAllBaseObjectsReadOnly
        For Each lItem As T In Me
            lItem.BaseObjectReadOnly = pbReadonly
        Next
    End Sub

    Public Sub AddExclusionKey(ByVal exkey As String)
        _ExclusionKeys.Add(exkey)
    End Sub

    Public Sub RemoveExclusionKey(ByVal exkey As String)
        _ExclusionKeys.Remove(exkey)
    End Sub

    Public Function GetCSVListofDBFields() As String Implements IPTGBaseClassCollection.GetCSVListofDBFields
        Dim sReturn As String

        ' The list is cached in Performance under the collection type name, so the first list
        ' built for that name is reused.
        If Performance.Instance().Contains(_name) Then
            sReturn = Performance.Instance().GetFields(_name)
        Else

            Dim fields As ArrayList = DBColumnProperties()

            Dim results As StringBuilder = New StringBuilder(fields.Count * 90) 'kludging but ideally average field name length is 45 + ", " = 47 * 2

            Dim prop As PropertyDescriptor
            For Each prop In fields

                If results.Length > 0 Then results.Append(", ")

                results.Append(prop.Name)

            Next
            Performance.Instance().AddField(_name, results.ToString())

            sReturn = results.ToString()

        End If

        Return sReturn
    End Function


    Public Function GetCSVListofDBFields(ByVal psAliasPrefix As String) As String Implements IPTGBaseClassCollection.GetCSVListofDBFields

        Dim fields As ArrayList = DBColumnProperties()

        Dim results As New StringBuilder()

        Dim prop As PropertyDescriptor
        For Each prop In fields

            If results.Length > 0 Then results.Append(", ")
            ' An empty prefix gives bare names; prefix o gives o.Name, o.Code.
            If Not (psAliasPrefix = "") Then
                results.Append(psAliasPrefix)
                results.Append(".")
            End If
            results.Append(prop.Name)

        Next

        Return results.ToString

    End Function

    ''' <summary>
    ''' Gets a comma separated value (CSV) string of DB fields with the generation
    ''' that the fields will be prefixed with {tablename}s_
    ''' </summary>
    ''' <param name="tableName">Table name.</param>
    ''' <returns>Comma separated value string</returns>
    ''' <remarks>Used to reduce name clashes when doing SQL joins</remarks>
    Public Shared Function GetCSVListOfDBFieldsAsChildQuery(ByVal tableName As String) As String
        Dim fields As ArrayList = FENRIZABaseClassCollection(Of T).GetDBColumnProperties()

        Dim results As StringBuilder = New StringBuilder(fields.Count * 90) 'kludging but ideally average field name length is 45 + ", " = 47 * 2

        For Each prop As PropertyDescriptor In fields
            If results.Length > 0 Then results.Append(", ")
            ' The first three characters of tableName are dropped and s is added. tblOrder with
            ' field Name gives Name AS [Orders_Name], the Prefix_Field form that Load reads from
            ' later result sets.
            results.Append(prop.Name + " AS [" + tableName.Substring(3) + "s_" + prop.Name + "] ")
        Next

        Return results.ToString()
    End Function

    <Bindable(False)> _
    Public Function GetIDsForSQL() As String Implements IPTGBaseClassCollection.GetIDsForSQL
        Dim results As New StringBuilder

        ' This gives text such as 12,15,-1. Unsaved items contribute negative IDs, and an empty
        ' collection gives an empty string.
        For Each lItem As T In Items
            If results.Length > 0 Then
                results.Append(",")
            End If
            results.Append(lItem.ID.ToString)
        Next

        Return results.ToString
    End Function

    Public Function ByIndex(ByVal i As Integer) As T
        Return Items(i)
    End Function

    Public Overridable Function GetParentForeignKeyProperties() As Hashtable

        ' Should be a central location which is easiliy cached, a hash table, will be our solution
        Dim xReturn As New Hashtable
        ' This scans the collection's own type, not the item type, and builds a new table on every
        ' call.
        Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(Me.GetType)
        Dim foreignkeyproperty(props.Count) As PropertyDescriptor
        Dim pos As Integer = 0
        Dim prop As PropertyDescriptor

        For Each prop In props
            If Not IsNothing(prop.Attributes(GetType(ForeignKeyTable))) Then

                ' This is a foreign key
                foreignkeyproperty(pos) = prop
                pos = pos + 1

                xReturn.Add(prop.Name, prop)
            End If
        Next

        Return xReturn

    End Function

    Public Overridable Function GetSingleItemType() As System.Type Implements IPTGBaseClassCollection.GetSingleItemType
        Return GetType(T)
    End Function

    Public Overridable Function GetFieldTypeByName(ByVal psFieldName As String) As System.Type Implements IPTGBaseClassCollection.GetFieldTypeByName
        Dim pi As PropertyInfo = GetSingleItemType.GetProperty(psFieldName, BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.IgnoreCase)
        If pi Is Nothing Then
            pi = GetSingleItemType.GetProperty(psFieldName)
        End If

        If pi IsNot Nothing Then
            Return pi.PropertyType
        End If

        Return Nothing

    End Function

    Public Overridable Function GetString(ByVal tResult As Object) As String
        Return StringUtils.GetString(tResult, "")
    End Function

    ''' <summary>The value as text, or psDefault when it is Nothing or DBNull.</summary>
    Public Overridable Function GetString(ByVal tResult As Object, ByVal psDefault As String) As String
        Return StringUtils.GetString(tResult, psDefault)
    End Function


    Public Function GetTableAttributes() As FENRIZATableInfo
        If _TableAttribs Is Nothing Then
            ' The collection class must carry a FENRIZATableInfo attribute, inherited ones
            ' included; without one, index 0 throws.
            _TableAttribs = DirectCast(Me.GetType.GetCustomAttributes(GetType(FENRIZATableInfo), True)(0), FENRIZATableInfo)
        End If

        Return _TableAttribs

    End Function

    ''' <summary>
    ''' The key is taken when an item is added, and KeyedCollection does not re-key it if ID changes
    ''' later. That is why IDs are set before MyBase.Add or MyBase.Insert.
    ''' </summary>
    Protected Overrides Function GetKeyForItem(ByVal item As T) As Integer
        Return item.ID
    End Function

    Protected Sub SetForeignParentsDirtyFlag(ByVal pbValue As Boolean)
        ' If this class has foreign parents then when we go dirty, 
        ' go through them and make sure that the parent item is 
        ' also going dirty

        Dim props As Hashtable = GetParentForeignKeyProperties()

        For Each prop As DictionaryEntry In props
            Dim foreignkeyproperty As PropertyDescriptor = DirectCast(prop.Value, PropertyDescriptor)

            ' Get the Foreign Key Items Name
            Dim lsKeyName As String = foreignkeyproperty.Name

            ' A property ParentCustomer maps to the field _FKP_Customer, and a property Customer
            ' maps to _FKP_Customer as well. The prefix is matched ignoring case.
            If lsKeyName.ToLower.StartsWith("parent") Then
                ' strip off the "parent" flag
                lsKeyName = lsKeyName.Substring(6, lsKeyName.Length - 6)
            End If

            lsKeyName = "_FKP_" & lsKeyName

            Dim fi As FieldInfo = Me.GetType.GetField(lsKeyName, BindingFlags.IgnoreCase Or BindingFlags.NonPublic Or BindingFlags.Instance)
            Dim lField As ForeignKeyTable = DirectCast(foreignkeyproperty.Attributes(GetType(ForeignKeyTable)), ForeignKeyTable)

            ' Every ForeignKeyTable property on the collection type needs its _FKP_ field; a
            ' missing one throws.
            If fi Is Nothing Then
                Throw New ApplicationException("Could not set foreign parenty Dirty flag for " & foreignkeyproperty.Name & " within " & Me.GetType.Name & " could not find protected member " & lsKeyName)
            End If

            ' Only a loaded parent that saves in cascade is flagged
            If Not fi.GetValue(Me) Is Nothing AndAlso lField.CascadeSave Then
                DirectCast(foreignkeyproperty.GetValue(Me), FENRIZABaseClassItem).ChildrenDirty = pbValue

            End If

        Next

        props.Clear()
        props = Nothing
    End Sub


    ''' <summary>
    ''' Locates the first (closest to zero index) object within the collection for a specified field's value
    ''' </summary>
    ''' <param name="psFieldName">Field to search</param>
    ''' <param name="poValue">Value to search for</param>
    ''' <returns>Item index if found, if not will return -1 </returns>
    ''' <remarks>The items must be ordered by that field as a binary search is performed.
    ''' If the field has duplicate values only the first will be identified.  Use the FindLastIndexOf() method to
    ''' identify the last matching index.</remarks>
    Public Function FindFirstIndexOf(ByVal psFieldName As String, ByVal poValue As Object) As Integer
        ' An empty collection passes -1 as the upper bound, so the loop never runs and -1 is
        ' returned.
        Return FindFirstIndexOf(psFieldName, poValue, 0, Count() - 1)
    End Function

    ''' <summary>
    ''' Locates the first (closest to zero index) object within the collection for a specified field's value
    ''' </summary>
    ''' <param name="psFieldName">Field to search</param>
    ''' <param name="poValue">Value to search for</param>
    ''' <param name="piInitialTop">Initial Low Index</param>
    ''' <param name="piInitialBottom">Initial High Index</param>
    ''' <returns>Item index if found, if not will return -1 </returns>
    ''' <remarks>The items must be ordered by that field as a binary search is performed.
    ''' If the field has duplicate values only the first will be identified.  Use the FindLastIndexOf() method to
    ''' identify the last matching index.</remarks>
    Public Function FindFirstIndexOf(ByVal psFieldName As String, ByVal poValue As Object, ByVal piInitialTop As Integer, ByVal piInitialBottom As Integer) As Integer

        Dim lsValueAsString As String = StringUtils.GetString(poValue, "")
        Dim lsFieldValue As String
        Dim liCompare As Integer
        ' Both forms of the search value are worked out once; which one is used depends on the
        ' property type.
        Dim liValueAsInteger As Integer = ElvaRo.Conversion.CIntFromObj(poValue)
        Dim liFieldValueAsInteger As Integer
        Dim liTop As Integer = piInitialTop
        Dim liBottom As Integer = piInitialBottom
        Dim lbFound As Boolean = False


        ' The field is looked up ignoring case, and non-public properties are included. An unknown
        ' name throws ArgumentException before any item is read.
        Dim pi As PropertyInfo = GetSingleItemType.GetProperty(psFieldName, BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        If pi Is Nothing Then
            Throw New ArgumentException("Field " & psFieldName & " does not exist in " & GetSingleItemType.Name & " Calling GetItemByFieldValue", "psFieldName")
        End If

        Dim getValueDelegate As FastPropertyGetHandler = GetPropertyGetterByName(psFieldName)

        lsFieldValue = ""
        liFieldValueAsInteger = 0
        liCompare = 0

        ' Search while the top index is lower than the bottom
        While (liTop <= liBottom)

            Dim liSearchIndex As Integer  ' The place to look is in the middle of the two bounds
            Dim lItem As T

            liSearchIndex = (liTop + liBottom) \ 2

            lItem = Items(liSearchIndex)

            ' Only Integer properties are compared as numbers here; every other type is compared
            ' as case-insensitive text. A number held in a string field therefore orders as text,
            ' where 10 comes before 9, and the items must be sorted the same way.
            If pi.PropertyType Is GetType(Integer) Then
                liFieldValueAsInteger = CInt(getValueDelegate(lItem))
                liCompare = (liValueAsInteger - liFieldValueAsInteger)
            Else
                lsFieldValue = StringUtils.GetString(getValueDelegate(lItem), "")
                liCompare = String.Compare(lsValueAsString, lsFieldValue, True)
            End If

            ' On a match the search keeps going left, so among equal values the lowest index wins.
            ' For values 3,5,5,5,8 and a search for 5, the loop ends with liTop at 1.
            If (liCompare = 0) Then

                ' We have found a matching ID
                lbFound = True

                ' Now, continue to search for more 
                ' If we find one closer to zero index then remember it
                liBottom = liSearchIndex - 1

            Else
                If (liCompare < 0) Then

                    ' This Index Is too high
                    liBottom = liSearchIndex - 1

                Else

                    ' This Index Is too low
                    liTop = liSearchIndex + 1

                End If

            End If

        End While

        If (lbFound) Then

            ' The Top Index Represents the first match based On The Final Comparison
            Return liTop

        End If

        Return -1
    End Function

    ''' <summary>
    ''' Locates the item within the collection based on a multiple item key fields array
    ''' </summary>
    ''' <param name="psFieldNames">Should match the Value Data types</param>
    ''' <param name="poValues">Values to search (Last one as filter for binary search if sorting (ex. sorting by ID and filter by name))</param>
    ''' <returns>FENRIZABaseClassItem if found, else nothing</returns>
    ''' <remarks>All Values within poValues must be searched as exacts unless the last one is a string, then it will filter based on that value only</remarks>
    Public Function GetItemByFieldsValues(ByVal psFieldNames() As String, ByVal poValues() As Object) As T
        ' The item found is always one of this collection's items, so of type T.
        Return DirectCast(FindItemByFieldsValues(psFieldNames, poValues), T)
    End Function

    Private Function FindItemByFieldsValues(ByVal psFieldNames() As String, ByVal poValues() As Object) As FENRIZABaseClassItem
        ' Every field except the last narrows liTop and liBottom to the run of exact matches. The
        ' last field is then binary-searched inside that run. This only works because the items
        ' are first sorted by all the fields in the given order. Arrays of different length throw
        ' before anything is sorted.
        If psFieldNames.Length <> poValues.Length Then
            Throw New ApplicationException("Field vs Value count mismatch on GetItemByFieldsValues Fields: " & psFieldNames.Length & " Values: " & poValues.Length)
        End If

        Dim liItemCount As Integer = Me.Count
        Dim lsSortString As New StringBuilder
        Dim lsFilterFieldValueAsString As String = StringUtils.GetString(poValues(poValues.Length - 1), "")
        Dim liFilterFieldValueAsInteger As Integer = ElvaRo.Conversion.CIntFromObj(poValues(poValues.Length - 1))

        For Each s As String In psFieldNames
            If lsSortString.Length > 0 Then
                lsSortString.Append(",")
            End If
            lsSortString.Append(s)
        Next

        ' The sort is skipped only when the active sort string equals the joined names exactly,
        ' such as Type,Name. The collection is left in that order afterwards.
        If (_ActiveSortString <> lsSortString.ToString) Then
            Dim lsPrevious As String = Sort(lsSortString.ToString)
        End If

        Dim lItem As T
        Dim liTop As Integer = 0
        Dim liBottom As Integer = liItemCount - 1
        Dim liPos As Integer
        ' With an empty collection liBottom is -1, so FindFirstIndexOf returns -1 and Nothing
        ' comes back.
        For liPos = 0 To psFieldNames.Length - 2
            liTop = FindFirstIndexOf(psFieldNames(liPos), poValues(liPos), liTop, liBottom)

            ' If there is not an item that exactly matches ALL the field values
            ' then this should not be found.
            If liTop < 0 Then Return Nothing

            ' The search for liBottom starts from the new liTop, so the range stays inside the
            ' rows that matched this field.
            liBottom = FindLastIndexOf(psFieldNames(liPos), poValues(liPos), liTop, liBottom)

        Next

        If liTop < 0 Then Return Nothing

        Dim pi As PropertyInfo = GetSingleItemType.GetProperty(psFieldNames(psFieldNames.Length - 1), BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        If pi Is Nothing Then
            Throw New ArgumentException("Field " & psFieldNames(psFieldNames.Length - 1) & " does not exist in " & GetSingleItemType.Name & " Calling GetItemByFieldValue", "psFieldName")
        End If

        Dim lsFieldValue As String = ""
        Dim liFieldValueAsInteger As Integer = 0
        Dim liCompare As Integer = 0

        Dim getValueDelegate As FastPropertyGetHandler = GetPropertyGetterByName(psFieldNames(psFieldNames.Length - 1))
        ' Search while the top index is lower than the bottom
        While (liTop <= liBottom)

            Dim liSearchIndex As Integer  ' The place to look is in the middle of the two bounds
            liSearchIndex = (liTop + liBottom) \ 2

            lItem = Items(liSearchIndex)

            ' Integer and Short are both compared as numbers here, unlike FindFirstIndexOf, which
            ' does so only for Integer.
            If pi.PropertyType Is GetType(Integer) Then

                liFieldValueAsInteger = CInt(getValueDelegate(lItem))
                liCompare = (liFilterFieldValueAsInteger - liFieldValueAsInteger)
            ElseIf pi.PropertyType Is GetType(Short) Then
                liFieldValueAsInteger = CInt(getValueDelegate(lItem))
                liCompare = (liFilterFieldValueAsInteger - liFieldValueAsInteger)
            Else

                ' Item values are trimmed before they are compared; the search value is not
                ' trimmed.
                lsFieldValue = StringUtils.GetString(getValueDelegate(lItem), "").Trim
                liCompare = String.Compare(lsFilterFieldValueAsString, lsFieldValue, True)

            End If

            If (liCompare = 0) Then
                Return lItem
            Else
                If (liCompare < 0) Then

                    ' This Index Is too high
                    liBottom = liSearchIndex - 1

                Else

                    ' This Index Is too low
                    liTop = liSearchIndex + 1

                End If
            End If

        End While

        Return Nothing

    End Function

    ''' <summary>
    ''' Locates the first object within the collection for a specified field's value
    ''' </summary>
    ''' <param name="psFieldName">Field to search</param>
    ''' <param name="poValue">Value to search for</param>
    ''' <returns>FENRIZABaseClassItem if found, else nothing</returns>
    Public Function GetItemByFieldValue(ByVal psFieldName As String, ByVal poValue As Object) As T
        Return GetItemByFieldValue(psFieldName, poValue, Nothing)
    End Function

    Private Function IPTGBaseClassCollection_GetItemByFieldValue(ByVal psFieldName As String, ByVal poValue As Object) As FENRIZABaseClassItem Implements IPTGBaseClassCollection.GetItemByFieldValue
        Return GetItemByFieldValue(psFieldName, poValue, Nothing)
    End Function

    ''' <summary>
    ''' Locates the first object within the collection for a specified field's value and an optional filter
    ''' </summary>
    ''' <param name="psFieldName">Field to search</param>
    ''' <param name="poValue">Value to search for</param>
    ''' <param name="pFilter">Additional filter that the item must match</param>
    ''' <returns>FENRIZABaseClassItem if found, else nothing</returns>
    ''' <remarks>Large collections without a filter are sorted by the field and searched with a binary search</remarks>
    Public Function GetItemByFieldValue(ByVal psFieldName As String, ByVal poValue As Object, ByVal pFilter As FENRIZAFilterValue) As T
        ' The item found is always one of this collection's items, so of type T.
        Return DirectCast(FindItemByFieldValue(psFieldName, poValue, pFilter), T)
    End Function

    Private Function IPTGBaseClassCollection_GetItemByFieldValue(ByVal psFieldName As String, ByVal poValue As Object, ByVal pFilter As FENRIZAFilterValue) As FENRIZABaseClassItem Implements IPTGBaseClassCollection.GetItemByFieldValue
        Return FindItemByFieldValue(psFieldName, poValue, pFilter)
    End Function

    Private Function FindItemByFieldValue(ByVal psFieldName As String, ByVal poValue As Object, ByVal pFilter As FENRIZAFilterValue) As FENRIZABaseClassItem
        If psFieldName.Trim.Length = 0 Then Return Nothing

        Dim lsValueAsString As String = StringUtils.GetString(poValue, "")
        Dim liValueAsInteger As Integer = ElvaRo.Conversion.CIntFromObj(poValue)

        ' An ID of zero is never in the collection
        If liValueAsInteger = 0 AndAlso TypeOf poValue Is Integer AndAlso psFieldName.ToLower.EndsWith("id") Then
            Return Nothing
        End If

        ' Searching by our own ID uses the key directly
        If IDFieldName.ToLower = psFieldName.ToLower Then
            ' A lookup on this type's own ID field goes through the key. Zero and negative IDs
            ' give Nothing. In load on demand mode, Item loads a missing positive ID from the
            ' database.
            If liValueAsInteger > 0 Then
                Return Item(liValueAsInteger)
            Else
                Return Nothing
            End If
        End If

        Dim liItemCount As Integer = Count()

        ' Sorting and binary search are used only from 25 items up and only when there is no
        ' filter field. Smaller or filtered collections are scanned in order and return the first
        ' match.
        If liItemCount >= _BinarySearchThreshold AndAlso (pFilter Is Nothing OrElse pFilter.Field = "") Then

            Dim lsPreviousSort As String = psFieldName
            Dim lsSortString As String = psFieldName
            If pFilter IsNot Nothing Then
                lsSortString = lsSortString & "," & pFilter.Field
            End If

            ' Sort runs on both branches. The collection stays ordered by psFieldName afterwards,
            ' and that becomes the active sort string.
            If _ActiveSortString <> psFieldName Then
                Sort(psFieldName)
            Else
                lsPreviousSort = Sort(psFieldName)
            End If

            Dim liTop As Integer = 0
            Dim liBottom As Integer = liItemCount - 1

            Dim pi As PropertyInfo = GetSingleItemType.GetProperty(psFieldName, BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
            If pi Is Nothing Then
                Throw New ArgumentException("Field " & psFieldName & " does not exist in " & GetSingleItemType.Name & " Calling GetItemByFieldValue", "psFieldName")
            End If

            Dim liCompare As Integer = 0
            Dim lsFieldValue As String = ""
            Dim getValueDelegate As FastPropertyGetHandler = GetPropertyGetterByName(psFieldName)

            ' Search while the top index is lower than the bottom
            While (liTop <= liBottom)

                Dim liSearchIndex As Integer = (liTop + liBottom) \ 2
                Dim lItem As T = Items(liSearchIndex)

                ' Integer fields are compared as numbers; everything else is compared as text,
                ' ignoring case.
                If pi.PropertyType Is GetType(Integer) Then
                    liCompare = liValueAsInteger - CInt(getValueDelegate(lItem))
                Else
                    lsFieldValue = StringUtils.GetString(getValueDelegate(lItem), "")
                    liCompare = String.Compare(lsValueAsString, lsFieldValue, True)
                End If

                If (liCompare = 0) Then
                    If lsPreviousSort <> "" AndAlso lsPreviousSort <> psFieldName Then
                        Sort(lsPreviousSort)
                    End If
                    Return lItem
                End If

                If (liCompare < 0) Then
                    ' This Index Is too high
                    liBottom = liSearchIndex - 1
                Else
                    ' This Index Is too low
                    liTop = liSearchIndex + 1
                End If

            End While

            If lsPreviousSort <> "" AndAlso lsPreviousSort <> psFieldName Then
                Sort(lsPreviousSort)
            End If

            Return Nothing

        End If

        ' An unknown field name throws on the scan path too, even when the collection is empty.
        If GetSingleItemType.GetProperty(psFieldName, BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic) Is Nothing Then
            Throw New ArgumentException("Field " & psFieldName & " does not exist in " & GetSingleItemType.Name & " Calling GetItemByFieldValue", "psFieldName")
        End If

        ' Small or filtered collections are simply scanned
        Dim getter As FastPropertyGetHandler = GetPropertyGetterByName(psFieldName)

        ' The scan compares every field by its text form ignoring case, whatever the property
        ' type.
        For Each lItem As T In Me
            If String.Compare(StringUtils.GetString(getter(lItem), ""), lsValueAsString, True) = 0 Then
                ' The filter is tested only on items whose value already matches. A filter with no
                ' field or no value lets the first match through.
                If pFilter Is Nothing OrElse pFilter.Value Is Nothing OrElse pFilter.Field Is Nothing OrElse pFilter.Field = "" OrElse pFilter.Value = "" OrElse pFilter.DoCompare(lItem.FieldByName(pFilter.Field), Nothing) Then
                    Return lItem
                End If
            End If
        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' Locates the last (closest to upper bound index) object within the collection for a specified field's value
    ''' </summary>
    ''' <param name="psFieldName">Field to search</param>
    ''' <param name="poValue">Value to search for</param>
    ''' <returns>Item index if found, if not will return -1 </returns>
    ''' <remarks>The items must be ordered by that field as a binary search is performed.
    ''' If the field has duplicate values only the last will be identified.  Use the FindFirstIndexOf() method to
    ''' identify the first matching index.</remarks>
    Public Function FindLastIndexOf(ByVal psFieldName As String, ByVal poValue As Object) As Integer
        Return FindLastIndexOf(psFieldName, poValue, 0, Count() - 1)
    End Function


    ''' <summary>
    ''' Locates the last (closest to upper bound index) object within the collection for a specified field's value
    ''' </summary>
    ''' <param name="psFieldName">Field to search</param>
    ''' <param name="poValue">Value to search for</param>
    ''' <param name="piInitialTop">Initial Low Index</param>
    ''' <param name="piInitialBottom">Initial High Index</param>
    ''' <returns>Item index if found, if not will return -1 </returns>
    ''' <remarks>The items must be ordered by that field as a binary search is performed.
    ''' If the field has duplicate values only the last will be identified.  Use the FindFirstIndexOf() method to
    ''' identify the first matching index.</remarks>
    Public Function FindLastIndexOf(ByVal psFieldName As String, ByVal poValue As Object, ByVal piInitialTop As Integer, ByVal piInitialBottom As Integer) As Integer

        Dim lsValueAsString As String = StringUtils.GetString(poValue, "")
        Dim liValueAsInteger As Integer = ElvaRo.Conversion.CIntFromObj(poValue)
        Dim liTop As Integer = piInitialTop
        Dim liBottom As Integer = piInitialBottom
        Dim lbFound As Boolean = False


        Dim pi As PropertyInfo = GetSingleItemType.GetProperty(psFieldName, BindingFlags.IgnoreCase Or BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic)
        If pi Is Nothing Then
            Throw New ArgumentException("Field " & psFieldName & " does not exist in " & GetSingleItemType.Name & " Calling GetItemByFieldValue", "psFieldName")
        End If

        Dim liFieldValueToCompareAsInteger As Integer = 0
        Dim liCompare As Integer = 0
        Dim lsFieldValueAsString As String = ""

        Dim lItem As T
        Dim getValueDelegate As FastPropertyGetHandler = GetPropertyGetterByName(psFieldName)

        ' Search while the top index is lower than the bottom
        While (liTop <= liBottom)

            Dim liSearchIndex As Integer  ' The place to look is in the middle of the two bounds

            liSearchIndex = (liTop + liBottom) \ 2

            lItem = Items(liSearchIndex)

            If pi.PropertyType Is GetType(Integer) Then
                liFieldValueToCompareAsInteger = CInt(getValueDelegate(lItem))
                liCompare = (liValueAsInteger - liFieldValueToCompareAsInteger)
            Else
                lsFieldValueAsString = StringUtils.GetString(getValueDelegate(lItem), "")
                liCompare = String.Compare(lsValueAsString, lsFieldValueAsString, True)
            End If

            ' On a match the search keeps going right. For values 3,5,5,5,8 and a search for 5,
            ' the loop ends with liBottom at 3.
            If (liCompare = 0) Then

                ' We have found a matching ID
                lbFound = True

                ' Now, continue to search for more above the match
                ' If we find one closer to the upper bound then remember it
                liTop = liSearchIndex + 1

            Else
                If (liCompare < 0) Then

                    ' This Index Is too high
                    liBottom = liSearchIndex - 1

                Else

                    ' This Index Is too low
                    liTop = liSearchIndex + 1

                End If

            End If

        End While

        If (lbFound) Then

            ' The Bottom Index Represents the last match based On The Final Comparison
            Return liBottom
        End If

        Return -1
    End Function

    Public Function LoadProcedure(procedureName As String, parameterName As [String], parameterValue As [Object]) As Integer
        Return LoadProcedureWithParams(procedureName, New KeyValuePair(Of String, Object)() {New KeyValuePair(Of String, Object)(parameterName, parameterValue)})
    End Function

    Public Function LoadProcedureWithParams(procedureName As [String], ParamArray parameters As KeyValuePair(Of String, [Object])()) As Integer
        Return LoadProcedure(procedureName, CType(parameters, IEnumerable(Of KeyValuePair(Of String, Object))))
    End Function

    Public Function LoadProcedure(procedureName As String, parameters As IEnumerable(Of KeyValuePair(Of String, Object))) As Integer

        Using cmd As System.Data.Common.DbCommand = _DB.GetCommand()

            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = procedureName

            ' Nothing or an empty list runs the procedure without parameters.
            If (parameters IsNot Nothing AndAlso parameters.Count > 0) Then

                Dim paramNameFormatted As String = String.Empty
                For Each param As KeyValuePair(Of String, Object) In parameters
                    ' A name without a leading @ gets one, so CustomerID and @CustomerID give the
                    ' same parameter.
                    If Not (param.Key.StartsWith("@")) Then
                        paramNameFormatted = String.Format("@{0}", param.Key)
                    Else
                        paramNameFormatted = param.Key
                    End If
                    Dim dbParam As System.Data.Common.DbParameter = _DB.CreateParameter
                    dbParam.ParameterName = paramNameFormatted
                    dbParam.Value = param.Value
                    cmd.Parameters.Add(dbParam)
                Next

            End If

            Return Load(cmd)

        End Using

    End Function

    ''' <summary>
    ''' Loads all the rows of the table
    ''' </summary>
    ''' <returns>Count of items loaded</returns>
    Public Overridable Function Load() As Integer Implements IPTGBaseClassCollection.Load

        Dim rowsAffected As Integer = 0

        ' NOLOCK reads without shared locks, so rows from uncommitted transactions can be
        ' returned.
        Dim lsSQL As String = String.Format("SELECT {0} FROM [{1}] WITH  (NOLOCK)  ", GetCSVListofDBFields, GetTableName)

        Try
            ' Only the active image types are loaded
            If GetTableName.ToLower = "tblimagetype" Then
                ' The table name is matched ignoring case, and only rows with active=1 are loaded.
                Dim lsSQL2 As String = String.Format("SELECT {0} FROM [{1}] WITH  (NOLOCK) where active=1 ", _
                                                     GetCSVListofDBFields, GetTableName)
                rowsAffected = Load(lsSQL2)

            Else

                rowsAffected = Load(lsSQL)
            End If

        Catch ex As Exception

            ' Any failure, including the active filter failing, is retried once with the
            ' unfiltered query. A second failure propagates.
            rowsAffected = Load(lsSQL)
        End Try

        Return rowsAffected
    End Function

    ''' <summary>
    ''' Loads the collection from the results of a command
    ''' </summary>
    ''' <param name="pCmd">Command to execute</param>
    ''' <returns>Count of items loaded</returns>
    <NonSerialized()> Private _PendingTableReader As System.Data.Common.DbDataReader = Nothing

    ''' <summary>
    ''' Loads the items from rows already read (for example by FENRIZADataBase.GetDataTable). The
    ''' table's columns are matched to the DBColumn properties by name, as for a query.
    ''' </summary>
    Public Overridable Function Load(ByVal pTable As DataTable) As Integer
        Dim loCmd As System.Data.Common.DbCommand = _DB.GetCommand()
        _PendingTableReader = pTable.CreateDataReader()
        Try
            Return Load(loCmd)
        Finally
            _PendingTableReader = Nothing
            loCmd.Dispose()
        End Try
    End Function

    Public Overridable Function Load(ByVal pCmd As System.Data.Common.DbCommand) As Integer Implements IPTGBaseClassCollection.Load

        ' SyncLock Me serializes loads on one instance. The rows, the child result sets and
        ' LoadChildren all run inside the lock.
        SyncLock Me

            Dim c As Type = GetType(T)

            Dim lItemsLoaded As Integer = 0
            Dim lTotalColumnCount As Integer = 0

            Dim lColumns As ArrayList = DBColumnProperties()
            Dim lQueryExtraColumns As ArrayList = QueryExtraColumnProperties()
            Dim lcurrentRow As Integer = 0

            ' The last command is kept so Refresh can rerun it. These fields are not serialized,
            ' so a deserialized copy has nothing to refresh until it loads again.
            _LastLoadCommandText = pCmd.CommandText
            _LastLoadCommandType = pCmd.CommandType
            _LastLoadParameters = pCmd.Parameters

            Dim dr As System.Data.Common.DbDataReader
            Dim o As Object
            Dim ColumnOrdinals() As Integer
            Dim lFieldSetter() As FastFieldSetHandler
            Dim lCurrentID As Integer
            Dim lvalue As Object
            Dim lChildItemID As Integer
            Dim lSchemaTable As DataTable
            Dim lChildItem As T
            Dim lFKTAttrib As System.Reflection.FieldInfo
            Dim lFKTValue As Object
            Dim lChildValue As Object
            Dim lChildValueSetter As FastFieldSetHandler
            Dim lChildValueGetter As FastPropertyGetHandler

            ' PushLoad here is paired with PopLoad at the end. The error paths call ClearLoadStack
            ' instead.
            _DB.PushLoad(c.Name)

            If _PendingTableReader IsNot Nothing Then
                ' Load(DataTable): the rows were already read; they are walked like a query's result.
                dr = _PendingTableReader
            Else
                dr = _DB.GetDataReader(pCmd)
            End If

            ' While this is True, Add, Insert and Remove raise no events, and Add and Insert
            ' return Nothing.
            _bSuppressDirty = True

            ' In load on demand mode the items already held are kept and rows are merged by ID.
            ' Otherwise every load replaces the whole collection.
            If Not _LoadOnDemandMode Then
                Clear()
            End If

            ' Make Our Current Global Reference 
            o = Nothing
            If (_GlobalClassFieldGetter Is Nothing) Then
                o = GetGlobalClass()
            Else
                o = _GlobalClassFieldGetter(Me)
            End If

            ' Every DBColumn property of the item must be found as a column of the result
            If Not (lQueryExtraColumns Is Nothing) Then
                lTotalColumnCount = lColumns.Count + lQueryExtraColumns.Count
            Else
                lTotalColumnCount = lColumns.Count
            End If

            ' ReDim takes an upper bound, so each array has one slot more than there are columns.
            ' Ordinals and setters share the same index.
            ReDim ColumnOrdinals(lTotalColumnCount)
            ReDim lFieldSetter(lTotalColumnCount)

            ' The counter is reused as the write index into both arrays.
            lTotalColumnCount = 0

            For Each lColumn As PropertyDescriptor In lColumns

                Try

                    ' Every DBColumn property must be a column of the result. The first missing
                    ' one disposes the command's connection and throws with the field, table and
                    ' query attached in Data.
                    ColumnOrdinals(lTotalColumnCount) = dr.GetOrdinal(lColumn.Name)

                Catch ex As Exception

                    _DB.ClearLoadStack()

                    pCmd.Connection.Dispose()

                    Dim lException As New ApplicationException("Field """ & lColumn.Name & """ missing in the database (" & _DB.GetConnectionStringSafe() & ") table for """ & GetTableName & """ Type: """ & c.Name & """ - SQL: " & pCmd.CommandText, ex)
                    lException.Data.Add("Database", _DB.GetConnectionStringSafe())
                    lException.Data.Add("Field", lColumn.Name)
                    lException.Data.Add("Table", GetTableName)
                    lException.Data.Add("SQLQuery", pCmd.CommandText)
                    Throw lException
                End Try

                ' Values are written to the backing field named _ plus the property name, so Name
                ' goes into _Name. The property setter's logic does not run.
                lFieldSetter(lTotalColumnCount) = ElvaRo.Shared.GetFieldSetterByTypeAndName(c, "_" & lColumn.Name)

                lTotalColumnCount = lTotalColumnCount + 1
            Next

            If Not (lQueryExtraColumns Is Nothing) Then
                Dim ii As Integer = 0
                Dim liLastExtraIndex As Integer = lQueryExtraColumns.Count - 1
                ' Extra columns are optional. GetOrdinal throws IndexOutOfRangeException for one
                ' that is absent, and that entry is dropped from this call's list. ii is not
                ' advanced after RemoveAt, because the next entry shifts into place.
                While (lQueryExtraColumns.Count > 0 AndAlso ii <= liLastExtraIndex)
                    Try

                        ColumnOrdinals(lTotalColumnCount) = dr.GetOrdinal(CType(lQueryExtraColumns(ii), PropertyDescriptor).Name)

                        ' Now get our set method
                        lFieldSetter(lTotalColumnCount) = ElvaRo.Shared.GetFieldSetterByTypeAndName(c, "_" & CType(lQueryExtraColumns(ii), PropertyDescriptor).Name)

                        lTotalColumnCount = lTotalColumnCount + 1

                        ii = ii + 1
                    Catch ex As IndexOutOfRangeException
                        ' The extra column is not in this result, skip it
                        lQueryExtraColumns.RemoveAt(ii)
                        liLastExtraIndex = liLastExtraIndex - 1
                    End Try
                End While
            End If

            lCurrentID = 0

            ' Load everything, then go back and populate the children as a different datareader can NOT be going at the 
            ' same time as an open data reader.

            While dr.Read()

                lcurrentRow = lcurrentRow + 1

                ' In this mode the result must include the IDFieldName column, and an item already
                ' held with that ID is replaced by the new row. Outside this mode, two rows with
                ' the same ID make the later MyBase.Add throw.
                If _LoadOnDemandMode Then
                    lCurrentID = ElvaRo.Conversion.CIntFromObj(dr(IDFieldName))

                    If MyBase.Contains(lCurrentID) Then Remove(lCurrentID)
                End If

                ' Make Our Collection Item
                Dim lNewItem As T
                lNewItem = Nothing

                ' The fast constructor path exists only after Init. Without it CreateTypeInstance
                ' is used, which also starts recording when the collection records.
                If (_InstanceCreateDelegate IsNot Nothing) Then
                    lNewItem = DirectCast(_InstanceCreateDelegate.Invoke(), T)
                    lNewItem.SetDBAndGlobal(_DB_, o)
                Else
                    lNewItem = CreateTypeInstance()
                End If

                ' Add in the crossed events to the new sub-item added
                AddChangedEventHandlers(lNewItem)

                ' Fields are set while the item suppresses dirty marking, so a freshly loaded item
                ' does not start dirty.
                lNewItem.SuppressDirty = True

                lNewItem.ParentCollection = Me

                ' Read our columns defined by the DBTable to populate this item
                ' Assume every field we read will be found in each row
                ' so we need to only find the ordinal for the datareader once
                lTotalColumnCount = 0

                For Each lColumnField As PropertyDescriptor In lColumns

                    Try

                        lvalue = dr.Item(ColumnOrdinals(lTotalColumnCount))
                        ' Excluded keys are not set from the database
                        If Not _ExclusionKeys.Contains(lColumnField.Name) Then

                            If lColumnField.PropertyType Is GetType(System.Xml.XmlDocument) Then
                                ' A null or empty XML column leaves the field at its default. Bad
                                ' XML throws with the XML text in the message.
                                If Not (IsDBNull(lvalue) OrElse lvalue.ToString = String.Empty) Then
                                    Try
                                        Dim data As New XmlDocument
                                        data.LoadXml(CStr(ElvaRo.Shared.FilterDBNull(lColumnField.PropertyType, lvalue)))
                                        lFieldSetter(lTotalColumnCount).Invoke(lNewItem, data)
                                    Catch ex As Exception
                                        ' _bSuppressDirty is reset before throwing so that later
                                        ' Add calls raise events again. The outer catch then
                                        ' clears the load stack and wraps the error once more.
                                        _bSuppressDirty = False
                                        Throw New ApplicationException("Invalid XML Being loaded for " + GetTableName + " field " + lColumnField.Name + " Message: " + ex.Message + " - XML: " + lvalue.ToString(), ex)
                                    End Try
                                End If
                            Else
                                Try

                                    lFieldSetter(lTotalColumnCount).Invoke(lNewItem, ElvaRo.Shared.FilterDBNull(lColumnField.PropertyType, lvalue))

                                Catch ex As Exception
                                    _bSuppressDirty = False

                                    Throw New ApplicationException("Invalid Value Being set for " + GetTableName + " field " + lColumnField.Name + " (" + lColumnField.PropertyType.Name + ") Message: " + ex.Message + " - Value (" + lvalue.GetType.Name + "): " + StringUtils.GetString(lvalue, ""), ex)
                                End Try
                            End If
                        End If

                    Catch ex As Exception
                        _DB.ClearLoadStack()
                        If _PendingTableReader Is Nothing Then _DB.CloseDataReader(dr, pCmd)

                        Throw New ApplicationException("Error During Read of " & GetTableName & " : " & ex.Message, ex)
                    End Try
                    lTotalColumnCount = lTotalColumnCount + 1
                Next

                If Not (lQueryExtraColumns Is Nothing) Then
                    For Each lExtraColumn As PropertyDescriptor In lQueryExtraColumns

                        Try
                            ' A value that cannot be set into an extra column is ignored, and the
                            ' field keeps its default.
                            lFieldSetter(lTotalColumnCount).Invoke(lNewItem, ElvaRo.Shared.FilterDBNull(lExtraColumn.PropertyType, dr.Item(ColumnOrdinals(lTotalColumnCount))))
                        Catch ex As Exception
                        End Try

                        lTotalColumnCount = lTotalColumnCount + 1
                    Next
                End If


                ' The values were freshly loaded from the database so the item
                ' is not dirty
                lNewItem.SuppressDirty = False

                ' If we are recording the changes to this collection then make sure its child items are too
                If (IsRecording()) Then lNewItem.StartRecording()

                ' Add the newly loaded item to our collection.
                MyBase.Add(lNewItem)

            End While

            lSchemaTable = Nothing
            lChildItem = Nothing
            lFKTAttrib = Nothing
            lFKTValue = Nothing
            lChildValue = Nothing

            ' Further results hold child items, their columns are prefixed with the child name
            While dr.NextResult()
                ' Any exception while reading a child result set is swallowed and ends that set.
                ' The schema table is still disposed, and the next result set is still tried.
                Try
                    lSchemaTable = dr.GetSchemaTable
                    ' A later result set is read as child rows only when its first column has the
                    ' form Prefix_Field and it also has a column named Prefix_ plus this table's
                    ' ID name. For table tblOrder with first column Lines_LineID, the set must
                    ' also hold Lines_OrderID.
                    If Not (lSchemaTable Is Nothing) AndAlso lSchemaTable.Columns.Count > 0 AndAlso lSchemaTable.Columns(0).ColumnName.Contains("_") AndAlso lSchemaTable.Columns.Contains(lSchemaTable.Columns(0).ColumnName.Split("_"c)(0) + "_" + GetTableName.Substring(3) + "ID") Then

                        ' The prefix is everything before the first underscore of the first
                        ' column, so the prefix itself can never contain an underscore.
                        Dim lprefix As String = lSchemaTable.Columns(0).ColumnName.Split("_"c)(0)
                        ' The child ID column is the prefix minus its last character plus ID:
                        ' prefix Lines gives Lines_LineID.
                        Dim lsubone As String = lprefix + "_" + lprefix.Substring(0, lprefix.Length - 1) + "ID"

                        ' The parent ID column is the prefix plus this table name without its
                        ' first three characters plus ID: tblOrder with prefix Lines gives
                        ' Lines_OrderID.
                        Dim lChildAndParentID As String = lprefix + "_" + GetTableName.Substring(3) + "ID"

                        ' A parent ID of 0 makes GetByID throw, which ends this result set through
                        ' the catch. Outside load on demand mode, an ID that is not held gives
                        ' Nothing and the row is skipped.
                        While dr.Read()
                            ' Get the parent item of this row
                            lChildItem = Me.GetByID(dr.GetInt32(dr.GetOrdinal(lChildAndParentID)))

                            If lChildItem IsNot Nothing Then
                                ' The parent item must declare a non-public instance field named
                                ' _FKT_ plus the prefix, here _FKT_Lines. Its type must implement
                                ' IPTGBaseClassCollection.
                                lFKTAttrib = lChildItem.GetType.GetField("_FKT_" + lprefix, BindingFlags.Instance Or BindingFlags.NonPublic)
                                lChildValueSetter = DynamicCalls.CreateSetHandler(c, lFKTAttrib)
                                lChildValueGetter = DynamicCalls.CreateFieldGetHandler(c, lFKTAttrib)

                                If lFKTAttrib IsNot Nothing Then
                                    lFKTValue = lChildValueGetter(lChildItem)
                                    If lFKTAttrib.FieldType.GetInterface(GetType(IPTGBaseClassCollection).Name) IsNot Nothing Then
                                        If lFKTValue Is Nothing Then
                                            ' An empty child collection is built with the
                                            ' (database, global class) constructor. It is linked
                                            ' to its parent item before it is stored into the
                                            ' field.
                                            lFKTValue = Activator.CreateInstance(lFKTAttrib.FieldType, _DB, GetGlobalClass())
                                            CType(lFKTValue, IPTGBaseClassCollection).ParentItem = lChildItem
                                            lChildValueSetter(lChildItem, lFKTValue)
                                        End If

                                        lChildItemID = dr.GetInt32(dr.GetOrdinal(lsubone))

                                        ' Rows whose child ID is zero or less add no child. A row
                                        ' of that kind still leaves the child collection created.
                                        If lChildItemID > 0 Then
                                            ' Set the items and their properties
                                            lChildValue = CType(lFKTValue, IPTGBaseClassCollection).GetFENRIZABaseItemByID(lChildItemID)
                                            If lChildValue Is Nothing Then
                                                ' A child that is not yet held is created through
                                                ' CreateNewSingleItem(False), takes the database ID,
                                                ' and is then added under that ID.
                                                lChildValue = CType(lFKTValue, IPTGBaseClassCollection).CreateNewSingleItem(False)
                                                CType(lChildValue, IPTGBaseClassItem).ID = lChildItemID
                                                CType(lFKTValue, IPTGBaseClassCollection).Add(lChildValue)
                                            End If

                                            ' Only DBColumn properties are copied, and only when
                                            ' their Prefix_Name column exists and is not null.
                                            ' They are set through property setters rather than
                                            ' backing fields, and other properties keep their
                                            ' values.
                                            For Each lPropertyDesc As PropertyDescriptor In TypeDescriptor.GetProperties(lChildValue.GetType)
                                                If Not lPropertyDesc.Attributes(GetType(DBColumn)) Is Nothing Then
                                                    If lSchemaTable.Columns.Contains(lprefix + "_" + lPropertyDesc.Name) Then
                                                        If Not dr.IsDBNull(dr.GetOrdinal(lprefix + "_" + lPropertyDesc.Name)) Then
                                                            ' Set value
                                                            DynamicCalls.GetPropertySetter(lPropertyDesc.ComponentType.GetProperty(lPropertyDesc.Name)).Invoke(lChildValue, dr.GetValue(dr.GetOrdinal(lprefix + "_" + lPropertyDesc.Name)))
                                                        End If
                                                    End If
                                                End If
                                            Next
                                        End If
                                    End If
                                End If
                            End If
                        End While
                    End If
                Catch ex As Exception
                Finally
                    If lSchemaTable IsNot Nothing Then
                        lSchemaTable.Dispose()
                        lSchemaTable = Nothing
                    End If
                End Try
            End While

            ' Suppression ends and the reader closes before child collections load, since a second
            ' reader cannot run beside this one.
            _bSuppressDirty = False

            If _PendingTableReader IsNot Nothing Then
                ' Rows of a DataTable: no connection was opened for them.
                dr.Close()
            Else
                _DB.CloseDataReader(dr, pCmd)
            End If

            ' In load on demand mode the count is the rows read in this call. Otherwise it is
            ' every item now held.
            If (_LoadOnDemandMode) Then
                lItemsLoaded = lcurrentRow
            Else
                lItemsLoaded = MyBase.Items.Count
            End If

            ' Only the first item is asked whether the type has child tables. The children each
            ' item loads are added to the returned count.
            If (Me.Count > 0) AndAlso CType(Items(0), FENRIZABaseClassItem).BaseItemHasChildTables Then
                Dim lChildProperties As ArrayList = GetChildCollectionProperties()
                If lChildProperties.Count > 0 Then
                    For Each lLoadedItem As T In Me
                        lItemsLoaded += lLoadedItem.LoadChildren(lChildProperties)
                    Next
                End If

                lChildProperties = Nothing
            End If

            _DB.PopLoad()
            System.Array.Resize(lFieldSetter, 0)
            lFieldSetter = Nothing

            ' LoadComplete's result is added to the count; the base version adds 0.
            Return lItemsLoaded + LoadComplete()

        End SyncLock

    End Function

    ''' <summary>
    ''' Performs the load.
    ''' </summary>
    ''' <param name="psSQL">SQL Text for the loading</param>
    ''' <returns>Count of items loaded</returns>
    Public Overridable Function Load(ByVal psSQL As String) As Integer Implements IPTGBaseClassCollection.Load
        ' Without a database, 0 is returned and nothing is run.
        If _DB Is Nothing Then Return 0

        Dim liRowCount As Integer

        Using cmd As System.Data.Common.DbCommand = _DB.GetCommand

            cmd.CommandType = CommandType.Text

            ' SET NOCOUNT ON is prefixed only when the text begins with SELECT in any case. Text
            ' with leading spaces, or text starting with another statement, is sent unchanged.
            If psSQL.ToUpper.StartsWith("SELECT") Then
                ' Suppress the row count messages so that the select is the first result
                psSQL = "SET NOCOUNT ON;" + psSQL

            End If
            cmd.CommandText = psSQL

            liRowCount = Load(cmd)

            cmd.Dispose()

        End Using

        Return liRowCount
    End Function

    ''' <summary>
    ''' Load a single Item
    ''' </summary>
    ''' <param name="pID">primary key</param>
    Public Overridable Function LoadSingleItem(ByVal pID As Integer) As Integer Implements IPTGBaseClassCollection.LoadSingleItem

        ' Outside load on demand mode, Load clears the collection first. This leaves only the one
        ' item, or none if the ID is not found.
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand _
        (String.Format("SELECT {0} FROM [{1}] WITH (NOLOCK) WHERE {2}=@idvalue", GetCSVListofDBFields, GetTableName, Me.IDFieldName))
        cmd.Parameters.Add(_DB.Param("idvalue", pID))

        Dim count As Integer = Load(cmd)
        cmd.Dispose()

        Return count
    End Function

    Public Overridable Sub Refresh() Implements IPTGBaseClassCollection.Refresh

        ' Nothing happens before the first Load. Parameters are rebuilt from name and value only.
        If (_LastLoadCommandText IsNot Nothing) AndAlso (_LastLoadParameters IsNot Nothing) Then

            Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(_LastLoadCommandText)
            cmd.CommandType = _LastLoadCommandType
            For Each cmdParam As Data.Common.DbParameter In _LastLoadParameters
                cmd.Parameters.Add(_DB.Param(cmdParam.ParameterName, cmdParam.Value))
            Next

            Load(cmd)

        End If

    End Sub

    Public Overridable Function Revert() As Integer Implements IPTGBaseClassCollection.Revert

        ' Revert every item in the collection

        Dim lCount As Integer = 0

        For Each lItem As T In Me
            lCount += lItem.Revert()
        Next

        Return lCount

    End Function

    Protected Overridable Sub AddChangedEventHandlers(ByVal pItem As T)
        RemoveChangedEventHandlers(pItem)

        AddHandler pItem.PropertyChanged, AddressOf Me.HandlePropertyChanged
        AddHandler pItem.ChildAdded, AddressOf Me.HandleChildAdded
        AddHandler pItem.ChildRemoved, AddressOf Me.HandleChildRemoved
        AddHandler pItem.ChildChanged, AddressOf Me.HandleChildChanged
        AddHandler pItem.NewChildSaved, AddressOf Me.HandleNewChildSaved


    End Sub

    Protected Overridable Function LoadComplete() As Integer
        Return 0
    End Function

    Protected Overridable Sub RemoveChangedEventHandlers(ByVal pItem As FENRIZABaseClassItem)
        RemoveHandler pItem.PropertyChanged, AddressOf Me.HandlePropertyChanged
        RemoveHandler pItem.ChildAdded, AddressOf Me.HandleChildAdded
        RemoveHandler pItem.ChildRemoved, AddressOf Me.HandleChildRemoved
        RemoveHandler pItem.ChildChanged, AddressOf Me.HandleChildChanged
        RemoveHandler pItem.NewChildSaved, AddressOf Me.HandleNewChildSaved

    End Sub

    Protected Overridable Sub HandleChildAdded(ByVal sender As Object, ByVal e As ItemAddedEventArgs)
        RaiseEvent ChildAdded(sender, e)
    End Sub

    Private Sub IPTGBaseClassCollection_HandleChildAdded(sender As Object, e As ItemAddedEventArgs) Implements IPTGBaseClassCollection.HandleChildAdded
        HandleChildAdded(sender, e)
    End Sub

    Protected Overridable Sub HandleChildChanged(ByVal sender As Object, ByVal e As BaseItemChangedEventArgs)
        RaiseEvent ChildChanged(sender, e)
    End Sub

    Private Sub IPTGBaseClassCollection_HandleChildChanged(sender As Object, e As BaseItemChangedEventArgs) Implements IPTGBaseClassCollection.HandleChildChanged
        HandleChildChanged(sender, e)
    End Sub

    Protected Overridable Sub HandleChildRemoved(ByVal sender As Object, ByVal e As ItemRemovedEventArgs)
        RaiseEvent ChildRemoved(sender, e)
    End Sub

    Private Sub IPTGBaseClassCollection_HandleChildRemoved(sender As Object, e As ItemRemovedEventArgs) Implements IPTGBaseClassCollection.HandleChildRemoved
        HandleChildRemoved(sender, e)
    End Sub

    ''' <summary>
    ''' Use only when in load on demand mode.. 
    ''' </summary>
    Public Sub AddItem(ByVal pItem As Object) Implements IPTGBaseClassCollection.Add
        ' Any type other than T throws InvalidCastException.
        Me.Add(CType(pItem, T))
    End Sub

    Public Sub AddItemNoEvents(ByVal pItem As IPTGBaseClassItem) Implements IPTGBaseClassCollection.AddItemNoEvents
        ' The item is added as is: its ID is not changed, ParentCollection is not set, no handlers
        ' are attached and no events are raised. An ID already held, or an item rejected by
        ' ValidateItemValid, is skipped.
        If (pItem IsNot Nothing) Then

            ' Only add if it is not already there
            If (Not (TypeOf (pItem) Is FENRIZABaseClassItem) OrElse Not (MyBase.Contains(pItem.ID))) Then

                If (ValidateItemValid(DirectCast(pItem, T))) Then
                    MyBase.Add(DirectCast(pItem, T))
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Remove all Items and recursively remove events sourced from this object
    ''' </summary>
    Public Overloads Sub Clear() Implements IPTGBaseClassCollection.Clear
        ' enumerate through the collection and
        ' remove our event handling from each item

        For Each lItem As T In Me
            ' Handlers are detached first so removed items no longer raise events into this
            ' collection.
            If Not lItem Is Nothing Then
                ' Remove only me from it's event handling
                RemoveChangedEventHandlers(lItem)
                lItem.RemoveChildEventHandlers(Me)

                lItem = Nothing
            End If
        Next

        MyBase.Clear()

    End Sub

    Public Overloads Function Contains(ByVal pId As Integer) As Boolean Implements IPTGBaseClassCollection.Contains
        Return MyBase.Contains(pId)
    End Function

    Public Shadows Function Count() As Integer Implements IPTGBaseClassCollection.Count
        Return MyBase.Items.Count
    End Function


    Public Function GetActiveSortString() As String Implements IPTGBaseClassCollection.GetActiveSortString
        Return _ActiveSortString
    End Function

    ''' <summary>
    ''' Returns Strongly Typed Object by ID
    ''' </summary>
    ''' <param name="pID">primary key</param>
    Public Function GetByID(ByVal pID As Integer) As T
        ' ID 0 throws at once. An ID not held returns Nothing from Item rather than throwing; in
        ' load on demand mode it is first loaded from the database.
        If pID = 0 Then Throw New ApplicationException("Cannot get an ID of 0 For " + Me.GetType.Name)
        Try
            Return Item(pID)
        Catch ex As Exception
            Throw New ApplicationException("ID# " & CStr(pID) & " does not exist in Collection for " & Me.GetTableName & " (" & Me.GetType.Name & ")", ex)
        End Try
    End Function

    Public Function GetFENRIZABaseItemByID(ByVal pID As Integer) As FENRIZABaseClassItem Implements IPTGBaseClassCollection.GetFENRIZABaseItemByID
        If pID = 0 Then Throw New ApplicationException("Cannot get an ID of 0 For " + Me.GetType.Name)
        Return Item(pID)
    End Function


    ''' <summary>
    ''' Each entry is the field value followed by |value for each field in pAdditionalSelect. The
    ''' array is sorted and then reversed, so B, A, C comes back as C, B, A.
    ''' </summary>
    Public Function GetDistinctByField(ByVal pFieldname As String, Optional ByVal pAdditionalSelect As String = "") As String() Implements IPTGBaseClassCollection.GetDistinctByField
        ' Creates a hash table of the distinct values of a field

        Dim DistinctHashTable As New Hashtable ' Unique by field
        Dim DistinctPlusInfo As New System.Text.StringBuilder  ' To separate the additional values for putting into the hash table

        Dim values() As String = Split(pAdditionalSelect, ",")

        Dim DistinctSort As String()  ' Now Sort by value
        Dim iLoop As Integer
        Dim lItem As T
        Dim lNameValue As String

        For Each lItem In Items

            If Not DistinctHashTable.ContainsKey(StringUtils.GetString(lItem.FieldByName(pFieldname), "").ToLower) Then

                With DistinctPlusInfo

                    lNameValue = StringUtils.GetString(lItem.FieldByName(pFieldname), "")

                    .Length = 0
                    .Append(lNameValue)

                    If pAdditionalSelect <> "" Then
                        For i As Integer = 0 To values.GetUpperBound(0)
                            .Append("|" & StringUtils.GetString(lItem.FieldByName(values(i)), ""))
                        Next
                    End If

                End With

                If Not DistinctHashTable.Contains(lNameValue) Then
                    DistinctHashTable.Add(lNameValue, DistinctPlusInfo.ToString)
                End If
            End If

        Next

        ' An empty collection gives ReDim with -1, which is a zero-length array.
        ReDim DistinctSort(DistinctHashTable.Count - 1)

        iLoop = 0

        For Each psValue As Object In DistinctHashTable.Values
            DistinctSort(iLoop) = CStr(psValue)
            iLoop += 1
        Next

        Array.Clear(CType(values, Array), 0, values.Length)
        Array.Resize(values, 0)
        values = Nothing

        DistinctHashTable.Clear()
        DistinctPlusInfo.Remove(0, DistinctPlusInfo.Length)

        DistinctHashTable = Nothing
        DistinctPlusInfo = Nothing

        ' Doing a physical sort because the hashtable will NOT ever maintain any order at all.
        Array.Sort(DistinctSort)
        Array.Reverse(DistinctSort)

        Return DistinctSort

    End Function


    ''' <summary>
    ''' Create a dynamic comparer for a particular set of sort values for the collection
    ''' </summary>
    ''' <returns>Dynamic Comparer ready for a sort</returns>
    Public Function GetSortComparer(ByVal psSortString As String) As DynamicComparer(Of T)
        Dim lsWorking As String = _ActiveSortString
        If psSortString Is Nothing OrElse psSortString.Trim = "" Then
            Return Nothing
        Else
            Return New DynamicComparer(Of T)(psSortString)
        End If
    End Function

    Public Overridable Sub RefreshItems()
        For Each lItem As T In Me
            lItem.Refresh()
        Next
    End Sub


    ''' <summary>
    ''' Return a list of the items as objects
    ''' </summary>
    Public Function InnerObjectList() As System.Collections.Generic.List(Of Object)
        Dim llist As New Generic.List(Of Object)
        For Each lItem As T In Me
            llist.Add(lItem)
        Next
        Return llist
    End Function


    ''' <summary>
    ''' Wraps the inherited Sort method, this method accepts a string of Field names used to sort the collection
    ''' </summary>
    ''' <param name="psSortString">Comma Separated Value list of Field names to be evaluated first to to last</param>
    ''' <returns>The previous sort string (if any)</returns>
    Public Overridable Function Sort(ByVal psSortString As String) As String Implements IPTGBaseClassCollection.Sort
        ' Nothing leaves both the order and the active sort string unchanged. An empty or blank
        ' string does not reorder, but it still becomes the active sort string.
        Dim lsPreviousSort As String = _ActiveSortString

        If psSortString Is Nothing OrElse psSortString.Trim = "" Then

            ' Nothing to sort by
        Else

            ' Create a new dynamic comparer based on the values selected by the user
            Dim dynaCompare As New DynamicComparer(Of T)(psSortString)
            Sort(dynaCompare)

        End If

        ' Set our active sort string
        If psSortString IsNot Nothing Then
            _ActiveSortString = psSortString
        End If

        Return lsPreviousSort

    End Function

    ''' <summary>
    ''' List.Sort is not stable, so items that compare equal may change order. This overload does
    ''' not update the active sort string.
    ''' </summary>
    Public Overridable Sub Sort(ByVal comparer As IComparer(Of T))

        ' Use our Inner List
        InnerList.Sort(comparer)

    End Sub

    ''' <summary>
    ''' This is our inner list which allows us to exposed the underlying system List object for Sorting
    ''' </summary>
    Public ReadOnly Property InnerList() As List(Of T)
        Get
            ' Collection(Of T) built with the default constructor keeps its items in a List(Of T),
            ' which is why this cast holds. Reordering it leaves the ID keys untouched.
            Return DirectCast(Items, List(Of T))
        End Get
    End Property

    ''' <summary>
    ''' Returns the object by looking it up as against the primary key
    ''' </summary>
    ''' <param name="nID">primary key</param>
    Default Public Overloads ReadOnly Property Item(ByVal nID As Integer) As T
        Get
            Dim tr As T

            tr = Nothing

            If Not _LoadOnDemandMode Then

                If MyBase.Contains(nID) Then
                    tr = MyBase.Item(nID)
                Else
                    tr = Nothing
                End If

            Else

                ' We only will read if we do not already have the item
                If MyBase.Contains(nID) Then

                    tr = MyBase.Item(nID)

                Else

                    ' Load our item identified by nId
                    LoadSingleItem(nID)

                    ' A missing ID is loaded with LoadSingleItem; in this mode that load merges
                    ' rather than clears.
                    If MyBase.Contains(nID) Then

                        tr = MyBase.Item(nID)

                    Else

                        tr = Nothing

                    End If

                End If

            End If

            Return tr

        End Get
    End Property

    Public Function GenerateInsertStatements(Optional ByVal bIncludeIDField As Boolean = False) As String Implements IPTGBaseClassCollection.GenerateInsertStatements

        Dim exclusionproperties As Collection = Nothing

        ' The IDFieldName column is left out unless bIncludeIDField is True.
        If bIncludeIDField = False Then
            exclusionproperties = New Collection
            exclusionproperties.Add(Me.IDFieldName)
        End If

        Dim inserter As New InsertGenerate(Me._DB.DBPlatform, GetDataTable(), GetTableName, exclusionproperties)
        Return inserter.Generate()

    End Function

    Public Overridable Function GetDataSet() As DataSet Implements IPTGBaseClassCollection.GetDataSet

        Dim ds As New DataSet()

        With ds
            .Tables.Add(GetDataTable())
        End With

        Return ds

    End Function

    Public Overridable Function GetDataTable() As DataTable Implements IPTGBaseClassCollection.GetDataTable
        Return GetDataTable(False)
    End Function

    Public Overridable Function GetDataTable(ByVal pbIncludeAllProperties As Boolean) As DataTable Implements IPTGBaseClassCollection.GetDataTable

        ' The properties that become our columns
        Dim props As ArrayList

        ' Next we need a DataTable for us to put the values in
        Dim dt As New DataTable()

        Dim dr As DataRow
        Dim dc As DataColumn
        Dim Attr As FENRIZA.SharedRemoting.Attributes.DBColumn = Nothing

        ' Create our property list
        If pbIncludeAllProperties Then

            props = New ArrayList()
            For Each prop As PropertyDescriptor In TypeDescriptor.GetProperties(GetType(T))

                If Not GetType(IPTGBaseClassCollection).IsAssignableFrom(prop.PropertyType) _
                        AndAlso Not GetType(System.Collections.ICollection).IsAssignableFrom(prop.PropertyType) Then
                    props.Add(prop)
                End If
            Next
        Else
            props = DBColumnProperties()
        End If

        ' Add in the columns of our data
        For Each prop2 As PropertyDescriptor In props
            Attr = DirectCast(prop2.Attributes(GetType(DBColumn)), DBColumn)
            dc = dt.Columns.Add(prop2.Name, prop2.PropertyType)
            If Attr IsNot Nothing Then
                ' MaxLength comes from DBColumn only for string columns with a nonzero length.
                If Attr.MaxLength <> 0 AndAlso prop2.PropertyType Is GetType(String) Then
                    dc.MaxLength = Attr.MaxLength
                End If

            End If

        Next

        For Each lItem As T In Me

            ' Each collection Item
            dr = dt.NewRow

            ' For Each Column in our DBColumns
            For Each prop2 As PropertyDescriptor In props

                ' Each Value Should be moved into the row and column
                Attr = DirectCast(prop2.Attributes(GetType(DBColumn)), DBColumn)

                Dim value As Object = GetPropertyGetterByName(prop2.Name)(lItem)

                ' Nothing becomes DBNull in the row.
                If IsNothing(value) Then
                    dr(prop2.Name) = DBNull.Value
                Else
                    dr(prop2.Name) = value
                End If
            Next

            dt.Rows.Add(dr)

        Next


        dt.TableName = GetTableName

        props = Nothing

        Return dt

    End Function

    Public Overridable Function GetDataTableWithSpecificFields(ByVal fieldsToInclude As List(Of String)) As DataTable Implements IPTGBaseClassCollection.GetDataTableWithSpecificFields
        ' The properties that become our columns
        Dim props As ArrayList

        ' Next we need a DataTable for us to put the values in
        Dim dt As New DataTable()

        ' Must add the ID just in case the developer didn't
        Dim uniqueID As String = String.Format("{0}ID", GetTableName.Substring(3))
        ' The caller's list gains the ID field if it is missing, so tblOrder adds OrderID. This
        ' name comes from the table name, while IDFieldName comes from the item type name.
        If Not (fieldsToInclude.Contains(uniqueID)) Then
            fieldsToInclude.Add(uniqueID)
        End If

        Dim dr As DataRow
        Dim dc As DataColumn
        Dim Attr As FENRIZA.SharedRemoting.Attributes.DBColumn = Nothing

        props = Nothing
        props = New ArrayList()
        For Each prop As PropertyDescriptor In TypeDescriptor.GetProperties(GetType(T))
            If (fieldsToInclude.Contains(prop.Name) AndAlso
                Not GetType(IPTGBaseClassCollection).IsAssignableFrom(prop.PropertyType) _
                    AndAlso Not GetType(System.Collections.ICollection).IsAssignableFrom(prop.PropertyType)) Then
                props.Add(prop)
            End If
        Next

        ' Add in the columns of our data
        Dim anyColumns As Boolean = False
        ' Columns follow the order of fieldsToInclude, and names must match property names
        ' exactly, including case.
        For Each field As String In fieldsToInclude
            For Each prop2 As PropertyDescriptor In props
                If prop2.Name = field Then
                    Attr = DirectCast(prop2.Attributes(GetType(DBColumn)), DBColumn)
                    dc = dt.Columns.Add(prop2.Name, prop2.PropertyType)
                    If Attr IsNot Nothing Then
                        If Attr.MaxLength <> 0 AndAlso prop2.PropertyType Is GetType(String) Then
                            dc.MaxLength = Attr.MaxLength
                        End If
                    End If
                    anyColumns = True
                    Exit For
                End If
            Next
        Next

        ' Guarantee return of at least a table with all fields
        If (Not anyColumns) Then
            ' If no name matched, every non-collection property is returned instead of an empty
            ' table.
            Return GetDataTable(True)
        End If

        For Each lItem As T In Me
            ' Each collection Item
            dr = dt.NewRow

            ' For Each Column in our DBColumns
            For Each prop2 As PropertyDescriptor In props

                ' Each Value Should be moved into the row and column
                Attr = DirectCast(prop2.Attributes(GetType(DBColumn)), DBColumn)

                Dim value As Object = GetPropertyGetterByName(prop2.Name)(lItem)

                If IsNothing(value) Then
                    dr(prop2.Name) = DBNull.Value
                Else
                    dr(prop2.Name) = value
                End If
            Next

            dt.Rows.Add(dr)
        Next

        ' Cleanup
        props.Clear()
        props = Nothing

        Return dt
    End Function

    ''' <summary>
    ''' Creates or refreshes a Data View for a particular filter
    ''' </summary>
    ''' <param name="psFilter">Filter string to pass to the DataView for finding particular records</param>
    ''' <returns>DataView based on the collection's data table</returns>
    Public Function GetDataViewFiltered(ByVal psFilter As String) As DataView
        Return GetDataViewSorted("", psFilter)
    End Function

    ''' <summary>
    ''' Creates or refreshes a sorted Data View.
    ''' </summary>
    ''' <param name="psSort">Sort String for our data view, see the DataView rules for sorting </param>
    ''' <param name="psFilter">Filter string to pass to the DataView for finding particular records</param>
    ''' <returns>DataView based on the collection's data table</returns>
    Public Function GetDataViewSorted(ByVal psSort As String, Optional ByVal psFilter As String = "", Optional ByVal pIncludeAllProperties As Boolean = False) As DataView

        ' The view sits over a fresh snapshot, so editing it does not change the items.
        Dim dt As DataTable = GetDataTable(pIncludeAllProperties)

        With dt
            Dim dvChild As New DataView(dt)
            With dvChild
                .Sort = psSort
                .RowFilter = psFilter
            End With
            Return dvChild
        End With

    End Function

    ''' <summary>
    ''' Returns the items of the collection filtered and sorted through a data view
    ''' </summary>
    ''' <param name="psSort">Sort String for our data view</param>
    ''' <param name="psFilter">Filter string for our data view</param>
    ''' <returns>ArrayList of the matching items in the sorted order</returns>
    Public Function GetFilteredSortedArray(ByVal psSort As String, ByVal psFilter As String) As ArrayList
        Dim results As New ArrayList(Count())
        Dim dv As DataView = GetDataViewSorted(psSort, psFilter)

        If dv.Count > 0 Then
            For Each drv As DataRowView In dv
                ' This needs the IDFieldName column in the table, so it only works when that
                ' property is a DBColumn. Each row maps back to the live item by ID.
                results.Add(Item(CInt(drv(IDFieldName))))
            Next
        End If

        Return results
    End Function

    <Bindable(False)> _
    Public ReadOnly Property GetTableName() As String Implements IPTGBaseClassCollection.GetTableName
        Get
            Return GetTableAttributes.TableName
        End Get
    End Property

    ''' <summary>
    ''' Inserts an item at a particular index point
    ''' </summary>
    ''' <param name="index">Position to insert at</param>
    ''' <param name="item">Item to insert</param>
    Public Shadows Function Insert(ByVal index As Integer, ByVal item As T) As T
        If (_bSuppressDirty) Then
            ValidateItemValid(item)
        End If

        ' An ID of 0 means the item has no identity yet, so it gets the next negative ID before it
        ' is keyed.
        If item.ID = 0 Then item.ID = GetNextNewID()

        item.ParentCollection = Me
        ' Add in our property Changed event
        AddChangedEventHandlers(item)
        MyBase.Insert(index, item)

        If Not _bSuppressDirty Then
            Dim e As New ItemAddedEventArgs(item)
            RaiseEvent ItemAdded(Me, e)
            If ParentItem IsNot Nothing Then
                ParentItem.HandleChildAdded(Me, e)
            End If
            Return item
        End If

        ' During a load the item is still inserted, but Nothing is returned.
        Return Nothing

    End Function


    ''' <summary>
    ''' This adds with no validation, no events and no duplicate check; the new negative ID cannot
    ''' clash.
    ''' </summary>
    Public Overloads Function Add() As T
        ' Just Add the Item by itself without ever saving the item to the DB

        Dim lNewItem As T = CreateTypeInstance()

        AddChangedEventHandlers(lNewItem)
        lNewItem.ID = GetNextNewID()

        lNewItem.ParentCollection = Me
        MyBase.Add(lNewItem)
        Return lNewItem

    End Function

    ''' <summary>
    ''' Adds an Item To the list
    ''' </summary>
    ''' <param name="item">Item to add</param>
    Public Overloads Function Add(ByVal item As T) As T
        If (_bSuppressDirty) Then
            ValidateItemValid(item)
        End If

        If item.ID = 0 Then item.ID = GetNextNewID()

        ' Check to see if we already have this Object 
        ' if we do then return the same object back from us
        If Contains(item.ID) Then
            ' An item whose ID is already held is not added and gets no handlers. The caller's own
            ' instance is returned, which may not be the one stored.
            Return item

        End If

        item.ParentCollection = Me
        ' Add in our property Changed event

        AddChangedEventHandlers(item)


        MyBase.Add(item)

        If Not _bSuppressDirty Then
            Dim e As New ItemAddedEventArgs(item)
            RaiseEvent ItemAdded(Me, e)
            If ParentItem IsNot Nothing Then
                e.Thrower = BaseItemType.Collection
                ParentItem.HandleChildAdded(Me, e)
            End If
            Return item
        End If

        ' During a load the item is still added, but Nothing is returned.
        Return Nothing

    End Function

    Public Overridable Function CreateNew() As T

        ' Create Our new instance of our object
        Dim li As T = CreateTypeInstance()

        li.ID = GetNextNewID()
        li.ParentCollection = Me

        ' If we have a parent link then we want to make sure the FK has been set
        ' even if the Parent ID is unknown
        If Not ParentItem Is Nothing AndAlso li.FieldExists(ParentItem.IDFieldName) Then
            ' The foreign key takes the parent's ID, which is negative while the parent is
            ' unsaved.
            li.FieldByName(ParentItem.IDFieldName) = ParentItem.ID
        End If

        Add(li)
        If (_recordChanges) Then
            li.StartRecording()
            li.RecordingNewItem = True
        End If

        Return li

    End Function

    Public Overridable Function CreateNewNoAdd() As T

        ' Create Our new instance of our object
        Dim li As T = CreateTypeInstance()

        ' ID 0 makes a later Add assign a negative ID. Until then the item has no
        ' ParentCollection.
        li.ID = 0

        ' If we have a parent link then we want to make sure the FK has been set
        ' even if the Parent ID is unknown
        If Not ParentItem Is Nothing AndAlso li.FieldExists(ParentItem.IDFieldName) Then
            li.FieldByName(ParentItem.IDFieldName) = ParentItem.ID
        End If

        If (_recordChanges) Then
            li.StartRecording()
            li.RecordingNewItem = True
        End If

        Return li

    End Function

    ''' <summary>
    ''' Remove an Item from the collection
    ''' </summary>
    ''' <param name="pID">primary key</param>
    ''' <returns>True if the item was removed</returns>
    Public Overloads Function Remove(ByVal pID As Integer) As Boolean Implements IPTGBaseClassCollection.Remove
        ' We have been asked to remove an item from the list, that item should
        ' react to being removed.

        Dim e As New ItemRemovedEventArgs(Item(pID))
        ' The item is told it was removed before it leaves the collection. The event args were
        ' built from Item(pID), which is Nothing for an ID not held outside load on demand mode.
        If MyBase.Contains(pID) Then
            Item(pID).RemovedFromParentCollection()
        End If

        Dim lbFound As Boolean = MyBase.Remove(pID)

        ' During a load, neither the event nor the CollectionChanged flag is raised.
        If Not _bSuppressDirty Then
            RaiseEvent ItemRemoved(Me, e)
            Me.CollectionChanged = True
        End If

        Return lbFound
    End Function

    ''' <summary>
    ''' This removes by key only: no ItemRemoved event, no CollectionChanged flag, and the item is
    ''' not told.
    ''' </summary>
    Public Function RemoveNoEvent(ByVal pID As Integer) As Boolean Implements IPTGBaseClassCollection.RemoveNoEvent
        Return MyBase.Remove(pID)
    End Function

    Protected Overridable Function CreateTypeInstance() As T

        Dim lNewItem As T

        ' Without a global class, T needs a constructor taking the database. With one, T is built
        ' by the Init delegate or by a (database, global class) constructor.
        If Not _HasGlobalClass Then
            lNewItem = CType(Activator.CreateInstance(GetType(T), _DB_), T)
        Else
            Dim o As Object = Nothing

            If (_GlobalClassFieldGetter Is Nothing) Then
                o = GetGlobalClass()
            Else
                o = _GlobalClassFieldGetter(Me)
            End If

            If (_InstanceCreateDelegate IsNot Nothing) Then
                lNewItem = CType(_InstanceCreateDelegate.Invoke(), T)
                lNewItem.SetDBAndGlobal(_DB_, o)
            Else
                lNewItem = CType(Activator.CreateInstance(GetType(T), _DB_, o), T)
            End If

        End If

        If _recordChanges Then
            lNewItem.StartRecording()
            lNewItem.RecordingNewItem = True
        End If

        Return lNewItem

    End Function

    ''' <summary>
    ''' The first call returns -1.
    ''' </summary>
    Protected Function GetNextNewID() As Integer
        _LowestNegativeID -= 1
        Return _LowestNegativeID
    End Function

    ''' <summary>
    ''' Bubbles up a collection item's property changed event as only a collection item changed
    ''' </summary>
    ''' <param name="sender">Item that changed</param>
    ''' <param name="e">Name of the changed property</param>
    Protected Sub HandlePropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)
        ' This is the lowest level concrete method for ANY sub change to any collection
        Dim args As New BaseItemChangedEventArgs(DirectCast(sender, FENRIZABaseClassItem), e.PropertyName)
        ' The sender must be a FENRIZABaseClassItem. The event is raised with this collection as
        ' sender and is not silenced by SilentChildAddUpdateEvents.
        RaiseEvent BaseItemChanged(Me, args)

    End Sub


    Private Function IPTGBaseClassCollection_CreateNewSingleItem(Optional ByVal pbAddToCollection As Boolean = True) As Object Implements IPTGBaseClassCollection.CreateNewSingleItem
        If pbAddToCollection Then
            Return CreateNew()
        Else
            Return CreateNewNoAdd()
        End If

    End Function

    ''' <summary>
    ''' This only marks items; rows are deleted on the next Save, and False clears the mark.
    ''' </summary>
    Public Sub DeleteAllItemsInCollection(ByVal pbSave As Boolean) Implements IPTGBaseClassCollection.DeleteAllItemsInCollection
        ' Cycle through each item
        For Each lItem As T In Me
            ' Set that item to be either removed or not removed on next save

            lItem.IsDeleted = pbSave

        Next

    End Sub


    ''' <summary>
    ''' Cycles through each item and saves it down if it has changed, insert if it is new
    ''' </summary>
    ''' <returns>Returns the record count of items Saved</returns>
    Public Overridable Function Save() As Integer Implements IPTGBaseClassCollection.Save
        ' One timestamp taken from the database is shared by every item in this save.
        Dim dtSaveDate As DateTime = _DB.GetCurrentDateTime
        Return Save(dtSaveDate)
    End Function

    ''' <summary>
    ''' Cycles through each item and saves it down if it has changed, insert if it is new
    ''' </summary>
    ''' <returns>Returns the record count of items Saved</returns>
    Public Overridable Function Save(ByVal pSaveDate As DateTime) As Integer Implements IPTGBaseClassCollection.Save

        ' Save leaves the collection sorted by ID, with ID as the active sort string.
        Dim lRecordsAffected As Integer = 0

        ' Hash doesn't guarentee order so we have to sort before
        ' we save so that the parents would be saved first
        Sort("ID")

        ' Make sure that we Push A transaction in case we fail at saving along the way
        _DB.PushTrans(Me.GetType.Name)
        Try
            ' Loop Backwards !!
            ' Because a child could be removed in a save cycle
            For lRecur As Integer = Count() - 1 To 0 Step -1

                ' Items are saved from the highest index down.
                lRecordsAffected += Items(lRecur).Save(pSaveDate)

            Next

            ' This is the test scenario for rolling back transactions

            If Debugger.IsAttached AndAlso My.Computer.FileSystem.FileExists(AppDomain.CurrentDomain.BaseDirectory & "FENRIZABaseClassCollection.txt") Then
                Throw New Exception("Test FENRIZABaseClassCollection Error")
            End If

            ' The transaction is popped only after every item has saved.
            _DB.PopTrans()

            Return lRecordsAffected
        Catch ex As Exception
            ' A failure is rolled back at once and reported through SendRollBackMessage, not
            ' rethrown, so the caller sees 0 rather than an exception.
            _DB.RollbackTransNow()
            _DB.SendRollBackMessage(New cRollBackException(enumRollBackExceptionType.FENRIZABaseClassCollection, ex, True))
        End Try

        Return 0

    End Function

    ''' <summary>
    ''' Implements Dispose Interface
    ''' </summary>
    Public Overridable Sub Dispose() Implements IPTGBaseClassCollection.Dispose, IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean).
        Dispose(True)

        GC.SuppressFinalize(Me)

    End Sub

    Public ReadOnly Property IsDisposed() As Boolean Implements IPTGBaseClassCollection.IsDisposed
        Get
            Return disposedValue
        End Get
    End Property

    ''' <summary>
    ''' Removes the events we listen for, and removes our handlers
    ''' </summary>
    ''' <param name="disposing">True when called from Dispose()</param>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)

        ' Cached getters are dropped on every call, even a repeated one.
        _GlobalClassGetter = Nothing
        _DataBaseGetter = Nothing
        _InstanceCreateDelegate = Nothing
        _GlobalClassFieldGetter = Nothing

        ' Items are detached and disposed from the last index down, then the collection is
        ' emptied. A second call skips this.
        If Not Me.disposedValue Then

            ' Raise The Dispose Event, which should take care of all children Class item events
            RaiseEvent Disposed(Me, EventArgs.Empty)

            ' Get rid Of our children
            Dim lItem As FENRIZABaseClassItem = Nothing

            For lRecur As Integer = Me.Count - 1 To 0 Step -1
                lItem = CType(Items(lRecur), FENRIZABaseClassItem)
                If lItem IsNot Nothing Then
                    ' Remove only me from it's event handling
                    RemoveChangedEventHandlers(lItem)
                    lItem.RemoveChildEventHandlers(Me)
                    lItem.Dispose()
                End If
            Next

            If _validationParser IsNot Nothing Then
                _validationParser.Dispose()
                _validationParser = Nothing
            End If

            MyBase.Clear()

        End If

        ' ParentItem is cleared on every call.
        ParentItem = Nothing

        Me.disposedValue = True

    End Sub


    ''' <summary>
    ''' Returns an arraylist of PropertyDescriptor with ChildTable Attributes
    ''' </summary>
    ''' <returns>ArrayList of propertydescriptors</returns>
    Public Overridable Function GetChildCollectionProperties() As ArrayList Implements IPTGBaseClassCollection.GetChildCollectionProperties
        ' The list is built once per instance, on the first call.
        If _ChildTablePropertyCollection Is Nothing Then
            Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(GetType(T))
            _ChildTablePropertyCollection = New ArrayList()

            For Each prop As PropertyDescriptor In props
                If Not IsNothing(prop.Attributes(GetType(ChildTable))) Then

                    _ChildTablePropertyCollection.Add(prop)

                End If
            Next

        End If

        Return _ChildTablePropertyCollection

    End Function

    ''' <summary>
    ''' The name of the class and the number of items held in the collection object. ie. "ItemCollectionClass - 423 items"
    ''' </summary>
    Public Overrides Function ToString() As String
        ' One item gives OrderCollection - 1 item, and three give OrderCollection - 3 items.
        Return Me.GetType.Name + " - " + Me.Count.ToString + " item" + CType(IIf(Me.Count = 1, "", "s"), String).ToString
    End Function

    ''' <summary>
    ''' Returns the DBColumn attribute for a field name within this
    ''' object's collection
    ''' </summary>
    ''' <param name="pFieldName">A string representing the field's name (ie. "ID", "Name", "Type")</param>
    ''' <returns>Returns the DBColumn attribute of the field (nothing if the field is not a DB column)</returns>
    ''' <remarks>DBColumn holds the DataBase ColumnName from the object to the original field</remarks>
    Public Function FieldAttributes(ByVal pFieldName As String) As DBColumn Implements IPTGBaseClassCollection.FieldAttributes
        Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(GetSingleItemType)
        Dim prop As PropertyDescriptor = Nothing

        ' The name match ignores case. An unknown name throws, and a property without DBColumn
        ' returns Nothing.
        prop = props.Find(pFieldName, True)

        If prop Is Nothing Then
            Throw New ApplicationException("Cannot Get Attributes for Field " & pFieldName & " as it does not exist in " & Me.GetType.Name & " for table " & GetTableName)
        End If

        Return DirectCast(prop.Attributes(GetType(DBColumn)), DBColumn)

    End Function

    ''' <summary>
    ''' Field Setter delegate for a passed in field name.
    ''' Type is resolved from T generic from the calling memory class
    ''' </summary>
    ''' <param name="psFieldName">Name of the Field for which we require the setter</param>
    ''' <returns>FastFieldSetHandler ready for action</returns>
    Public Overridable Function GetFieldSetterByName(ByVal psFieldName As String) As FastFieldSetHandler Implements IPTGBaseClassCollection.GetFieldSetterByName
        ' The name is used as given, so pass the backing field name, such as _Name.
        Return ElvaRo.Shared.GetFieldSetterByTypeAndName(GetType(T), psFieldName)
    End Function

    Public Function GetFieldGetterByName(ByVal psFieldName As String) As FastPropertyGetHandler Implements IPTGBaseClassCollection.GetFieldGetterByName
        Dim fastget As FastPropertyGetHandler = Nothing

        ' Getters are cached under the exact name passed, so Name and name make two entries.
        If Not _SingleItemFieldGetters.ContainsKey(psFieldName) Then

            Dim fi As FieldInfo = GetType(T).GetField(psFieldName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public)

            fastget = DynamicCalls.CreateFieldGetHandler(GetType(T), fi)

            _SingleItemFieldGetters.Add(psFieldName, fastget)

        Else
            fastget = CType(_SingleItemFieldGetters(psFieldName), FastPropertyGetHandler)
        End If

        Return fastget
    End Function

    Public Overridable Function GetChildForeignKeyProperties() As ArrayList Implements IPTGBaseClassCollection.GetChildForeignKeyProperties
        If (_ChildForeignKeyPropertyCollection Is Nothing) Then

            _ChildForeignKeyPropertyCollection = New ArrayList
            Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(GetType(T))
            Dim foreignkeyproperty(props.Count) As PropertyDescriptor

            For Each prop As PropertyDescriptor In props
                Dim fkt As ForeignKeyTable = DirectCast(prop.Attributes(GetType(ForeignKeyTable)), Attributes.ForeignKeyTable)
                ' Only foreign keys without ParentLink count as child links, and the list is built
                ' once per instance.
                If (Not IsNothing(fkt)) AndAlso Not fkt.ParentLink Then
                    _ChildForeignKeyPropertyCollection.Add(prop)
                End If


            Next

        End If

        Return _ChildForeignKeyPropertyCollection

    End Function

    Public Overridable Function GetPropertyGetterByName(ByVal psFieldName As String) As FastPropertyGetHandler Implements IPTGBaseClassCollection.GetPropertyGetterByName
        Return ElvaRo.Shared.GetPropertyGetterByTypeAndName(GetType(T), psFieldName)
    End Function

    Public Sub SetDBAndGlobal(ByVal pDB As FENRIZADataBase, ByVal pGlobal As Object) Implements IPTGBaseClassCollection.SetDBAndGlobal
        ' Nothing arguments keep the current values. The global class is written only into a
        ' non-public _GlobalClass field.
        If Not pDB Is Nothing Then _DB_ = pDB

        If Not pGlobal Is Nothing Then
            Dim fi As FieldInfo = Me.GetType.GetField("_GlobalClass", BindingFlags.NonPublic Or BindingFlags.Instance)
            If fi IsNot Nothing Then
                Dim fsh As FastFieldSetHandler = DynamicCalls.CreateSetHandler(Me.GetType, fi)
                fsh.Invoke(Me, pGlobal)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Placeholder for any check when trying to add an item so no duplication occurs
    ''' </summary>
    ''' <param name="pItem">The Item To validate</param>
    ''' <returns>True if the item can be added</returns>
    Protected Overridable Function ValidateItemValid(ByVal pItem As T) As Boolean
        ' The base version accepts every item; AddItemNoEvents skips any item rejected here.
        Return True
    End Function

    '############################################################################################
    ' BindableCollection Handlers
    '############################################################################################

    ' Event handlers from our BaseItem are exposed to let third party instances know about our
    ' changes.

    ''' <summary>
    ''' Bubbles up an item changed event to anyone outside who cares
    ''' </summary>
    ''' <param name="sender">Who sent us the event</param>
    ''' <param name="e">Details as to what item changed</param>
    Public Sub HandleBaseItemChanged(ByVal sender As Object, ByVal e As BaseItemChangedEventArgs) Implements IPTGBaseClassCollection.HandleBaseItemChanged
        ' When silenced, the container is left to relay these events itself.
        If Not SilentChildAddUpdateEvents Then
            RaiseEvent BaseItemChanged(sender, e)
        End If

    End Sub

    Public Sub HandleItemAdded(ByVal sender As Object, ByVal e As ItemAddedEventArgs) Implements IPTGBaseClassCollection.HandleItemAdded
        Try
            If Not SilentChildAddUpdateEvents Then
                ' If our parent is not null then we must make sure 
                ' the top most parent knows that it needs to save this as well, as it has not been saved

                Dim lParentProperty As FENRIZABaseClassItem = Nothing

                If ParentItem IsNot Nothing Then

                    lParentProperty = ParentItem

                    ' The walk stops at the first item with no ParentCollection. If the chain ends
                    ' at a collection without a ParentItem, nobody is notified here.
                    While lParentProperty IsNot Nothing _
                            AndAlso lParentProperty.ParentCollection IsNot Nothing

                        lParentProperty = lParentProperty.ParentCollection.ParentItem

                    End While

                End If

                If lParentProperty IsNot Nothing Then

                    lParentProperty.HandleChildAdded(sender, e)

                End If
            End If

        Catch ex As Exception

            Throw New ApplicationException("Failure trying to Handle an Item Added from """ & ElvaRo.Conversion.GetObjectName(sender) & """: " & ex.Message, ex)

        End Try

        If Not SilentChildAddUpdateEvents Then

            RaiseEvent ItemAdded(sender, e)

        End If

    End Sub

    ''' <summary>
    ''' Bubbles up a removal event to anyone outside a collection who cares
    ''' </summary>
    ''' <param name="sender">Who sent us the event</param>
    ''' <param name="e">Event specific data sent to us by the sender</param>
    Public Sub HandleItemRemoved(ByVal sender As Object, ByVal e As ItemRemovedEventArgs) Implements IPTGBaseClassCollection.HandleItemRemoved
        If Not SilentChildAddUpdateEvents Then

            ' Bubble this up so people know we have changed
            RaiseEvent ItemRemoved(sender, e)

        End If
    End Sub

    ''' <summary>
    ''' Bubbles up a child Object's event letting it know it has been saved for the first time.
    ''' </summary>
    ''' <param name="sender">Collection element that sent the event</param>
    ''' <param name="e">Just the normal event aregs</param>
    Public Sub HandleNewChildSaved(ByVal sender As Object, ByVal e As ItemAddedEventArgs) Implements IPTGBaseClassCollection.HandleNewChildSaved
        If Not SilentChildAddUpdateEvents Then

            RaiseEvent NewChildSaved(sender, e)

        End If

    End Sub

    Public Sub SetPercentDone(ByVal psName As String, ByVal pdblPercent As Double) Implements IPTGBaseClassCollection.SetPercentDone

        ' A fraction is scaled to 100, so 0.25 gives 25. CInt rounds halves to even, so 0.125
        ' gives 12.
        Dim lProgress As Integer = CInt(pdblPercent * 100)
        Me.SetPercentDone(psName, lProgress, 100, String.Empty, Nothing)

    End Sub

    Public Sub SetPercentDone(ByVal psName As String, ByVal piProgress As Integer, ByVal piProgressMax As Integer) Implements IPTGBaseClassCollection.SetPercentDone
        Me.SetPercentDone(psName, piProgress, piProgressMax, String.Empty, Nothing)

    End Sub

    Public Sub SetPercentDone(ByVal psName As String, ByVal piProgress As Integer, ByVal piProgressMax As Integer, ByVal psMessage As String) Implements IPTGBaseClassCollection.SetPercentDone
        Me.SetPercentDone(psName, piProgress, piProgressMax, psMessage, Nothing)

    End Sub

    Public Sub SetPercentDone(ByVal psName As String, ByVal piProgress As Integer, ByVal piProgressMax As Integer, ByVal psMessage As String, ByVal poTag As Object) Implements IPTGBaseClassCollection.SetPercentDone

        Dim e As New PercentDoneNotificationEventArgs(psName, piProgress, piProgressMax, psMessage, poTag)
        RaiseEvent PercentDoneNotification(Me, e)

    End Sub

    '############################################################################################
    ' Conversions
    '############################################################################################
    Public Function ToBaseCollection() As FENRIZABaseClassCollection(Of T)
        Return Me
    End Function

    Public Function ToIPTGBaseCollection() As IPTGBaseClassCollection Implements IPTGBaseClassCollection.ToIPTGBaseCollection
        Return Me
    End Function

    Public Overridable Function ToTable(ByVal IncludeAllProperties As Boolean) As DataTable Implements IPTGBaseClassCollection.ToTable
        Return GetDataTable(IncludeAllProperties)
    End Function

    Public Overridable Function ToArray() As T()
        ' An empty collection gives a zero-length array.
        Dim _Array(Me.Count - 1) As T
        For i As Integer = 0 To Me.Count - 1
            _Array(i) = Me.Items(i)
        Next
        Return _Array
    End Function

    Public Overridable Function ToArray(ByVal psSortField As String, ByVal psFilter As String) As T()
        ' Using a data view finding and filtering for the purpose of creating an array of
        ' data
        Dim values As ArrayList = Me.GetFilteredSortedArray(psSortField, psFilter)
        Dim _Array(values.Count - 1) As T
        For i As Integer = 0 To values.Count - 1
            _Array(i) = CType(values.Item(i), T)
        Next

        ' Kill our array List (we only need a copy of its data)
        values.Clear()

        Return _Array

    End Function

    Public Overridable Function ToArrayList() As ArrayList Implements IPTGBaseClassCollection.ToArrayList
        Dim results As New ArrayList(Me.Count)
        For Each lItem As T In Me
            results.Add(lItem)
        Next
        Return results
    End Function

    Public Overridable Function ToCSV(ByVal pbFirstRowContainsColumnNames As Boolean) As String Implements IPTGBaseClassCollection.ToCSV
        Dim results As New StringBuilder(Me.Count * 256)

        ' The header is the cached field list with every space removed, such as Name,Code.
        If pbFirstRowContainsColumnNames Then
            ' still needs database commas
            results.AppendLine(GetCSVListofDBFields.Replace(" ", ""))
        End If

        For Each lItem As T In Me
            results.AppendLine(lItem.ToCSV)
        Next

        Return results.ToString()
    End Function

    Public Overridable Function ToXMLString() As String Implements IPTGBaseClassCollection.ToXMLString
        Dim sb As New StringBuilder
        ' The first character of each type name is dropped, so cOrders gives <Orders>.
        sb.AppendLine("<" + Me.GetType.Name.Substring(1, Me.GetType.Name.Length - 1) + ">")
        For Each lItem As T In Me
            sb.AppendLine(" <" + lItem.GetType.Name.Substring(1, lItem.GetType.Name.Length - 1) + ">")
            sb.AppendLine("  " + lItem.ToXMLString)
            sb.AppendLine(" </" + lItem.GetType.Name.Substring(1, lItem.GetType.Name.Length - 1) + ">")

        Next
        sb.AppendLine("</" + Me.GetType.Name.Substring(1, Me.GetType.Name.Length - 1) + ">")

        Return sb.ToString
    End Function

    '************************************************************************************************
    '* Validation
    Public ReadOnly Property ValidationParser() As FENRIZAParser
        Get
            ' The parser is created on first use and disposed in Dispose.
            If (_validationParser Is Nothing) Then
                _validationParser = New FENRIZAParser(True, False)
            End If

            Return _validationParser

        End Get

    End Property

    ''' <summary>
    ''' Perform a Validation on all the items in the collection by a particular field name search field.
    ''' Return a list of items that are invalid.  Each detected invalid cValidation object contains a reference
    ''' to the offending collection element.
    ''' </summary>
    ''' <param name="parser">Incoming parser if any.</param>
    ''' <param name="fieldnames">Field Name (if available).</param>
    ''' <param name="cascade">If we should cascade down the validation or do it as we see performance issues.</param>
    ''' <returns>List of the validation failures</returns>
    ''' <remarks>The field validation rules are read once for the whole collection
    ''' so as not to re-perform the same query on the DB over and over.</remarks>
    Public Overridable Function Validate(Optional ByVal parser As FENRIZAParser = Nothing, Optional ByVal fieldnames As String = "", Optional ByVal cascade As Boolean = False) As List(Of cValidation) Implements IPTGBaseClassCollection.Validate

        ' create a list of validations
        Dim arr As New List(Of cValidation)

        ' Create one instance, just to modify and return or replace
        Dim oVal As cValidation = Nothing

        ' The field rules for this table are read once per call, on a separate SqlConnection from
        ' the full connection string, and shared by all items.
        Using ds As New DataSet
            Using goDB_sql As New SqlClient.SqlConnection(_DB.GetConnectionStringFull)
                goDB_sql.Open()

                ' Get the validation rules of our fields
                Dim SQL As String = "SELECT FieldName,ValidationConditions from tblFieldDefault (nolock) WHERE FieldTableName = @FieldTableName"
                Using cmd As New SqlClient.SqlCommand(SQL, goDB_sql)
                    cmd.Parameters.AddWithValue("@FieldTableName", Me.GetTableName)
                    Using da As New SqlClient.SqlDataAdapter(cmd)
                        cmd.CommandType = CommandType.Text
                        da.Fill(ds)
                    End Using
                End Using

                goDB_sql.Close()

            End Using

            ' Only failures are collected, so an empty list means every item passed.
            For i As Integer = 0 To Me.Count - 1
                ' slower than batching
                oVal = Me.ElementAt(i).Validate(If(parser IsNot Nothing, parser, Me.ValidationParser), fieldnames, cascade, ds)
                If (oVal IsNot Nothing) Then
                    ' We have an item that is invalid.
                    arr.Add(oVal)
                End If
            Next

        End Using

        Return arr

    End Function

    ''' <summary>
    ''' Is our item triggering an in progress recording of all changed properties since the start of recording?
    ''' </summary>
    ''' <returns>true if recording, false if not</returns>
    Public Function IsRecording() As Boolean
        Return _recordChanges
    End Function


    ''' <summary>
    ''' Perform a reversion of all items within the collection to the values they held at the time of StartRecording() on this object
    ''' </summary>
    Public Sub UndoRecordings() Implements IPTGBaseClassCollection.UndoRecordings
        ' un make all changes made on or after the recording has started

        Dim i As Integer

        ' Reverse order
        For i = Count() - 1 To 0 Step -1
            ' Items are undone from the last index down, then the deleted items are undone.
            Me.ElementAt(i).UndoRecordings()
        Next

        For Each lItem As FENRIZABaseClassItem In DeletedITems
            lItem.UndoRecordings()
        Next

    End Sub


    ''' <summary>
    ''' Start recording all changes only from the issue of this command
    ''' </summary>
    ''' <remarks>If you already init this before the start then it cannot backup 
    ''' old values correctly.. so init should only occur from one operation location.</remarks>
    Public Sub StartRecording() Implements IPTGBaseClassCollection.StartRecording

        ' Items created or loaded after this point start recording through CreateTypeInstance and
        ' Load.
        _recordChanges = True

        ' Attach to each item
        For i As Integer = Count() - 1 To 0 Step -1
            Me.ElementAt(i).StartRecording()
        Next

    End Sub

    ''' <summary>
    ''' Remove our backup records of changes and deletions, make them un-revertable
    ''' </summary>
    ''' <remarks>This work is performed automatically once the save is completed.. 
    ''' it should only be called when removing the backups is desired.</remarks>
    Public Sub FinalizeRecording() Implements IPTGBaseClassCollection.FinalizeRecording
        ' Recording stops first. Each item's backups are then dropped and DeletedITems is emptied,
        ' so UndoRecordings can no longer restore them.
        _recordChanges = False

        Dim i As Integer
        For i = Count() - 1 To 0 Step -1
            Me.ElementAt(i).FinalizeRecording()
        Next

        For Each lItem As FENRIZABaseClassItem In DeletedITems
            lItem.FinalizeRecording()
        Next

        DeletedITems.Clear()

    End Sub


    ''' <summary>
    ''' Items deleted from the collection while recording
    ''' </summary>
    Public Property DeletedITems() As List(Of FENRIZABaseClassItem) = New List(Of FENRIZABaseClassItem) Implements IPTGBaseClassCollection.DeletedITems


    Private _DisposeMeBecauseIAmACopyOfAcGlobalCollection As Boolean = False
    Public Property DisposeMeBecauseIAmACopyOfAcGlobalCollection() As Boolean
        Get
            Return _DisposeMeBecauseIAmACopyOfAcGlobalCollection
        End Get

        Set(value As Boolean)
            _DisposeMeBecauseIAmACopyOfAcGlobalCollection = value
        End Set
    End Property

End Class
