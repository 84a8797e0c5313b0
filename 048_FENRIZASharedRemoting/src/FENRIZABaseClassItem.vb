' Abstract base for data-layer row objects: each derived type maps its DBColumn properties to one
' table, loads them by generated SELECT, keeps each edited field's first original value in a
' change dictionary, and writes back a parameterised INSERT, UPDATE or DELETE in the database
' object's transaction stack. Child and foreign-key collections hang off each item, and load,
' save, revert, recording, disposal and search recurse through them. A parent collection, once
' set, supplies cached property lists, getters and the global object, and follows the item's dirty
' state. Saves also write audit rows and raise BaseClassSaveBegin for the global object's handler.
Imports System.ComponentModel
Imports System.Data.Common
Imports System.Data.SqlClient
Imports System.Reflection
Imports System.Text
Imports System.Xml
Imports FENRIZA.Shared
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo
Imports ElvaRo.Conversion

''' <summary>
''' Any derived versions of this class should be marked serializable!
''' </summary>
<Serializable()> _
Public MustInherit Class FENRIZABaseClassItem
  Implements IPTGBaseClassItem
  Implements IDisposable
  Implements INotifyPropertyChanged
  Implements IPTGAutoDocketItem
  Implements IPTGRow

  ''' <summary>
  ''' The primary key; a value of zero or less means the row has not been inserted yet, which
  ''' IsDirty and Save use to choose an insert.
  ''' </summary>
  Public MustOverride Property ID() As Integer Implements IPTGBaseClassItem.ID
  ''' <summary>
  ''' Shared by every instance and read only by the constructors, so changing it affects items
  ''' created afterwards, not existing ones.
  ''' </summary>
  Private Shared _GlobalSuppress As Boolean
  Public Shared Property GlobalSuppress() As Boolean
    Get
      Return _GlobalSuppress
    End Get
    Set(ByVal value As Boolean)
      _GlobalSuppress = value
    End Set
  End Property

  ''' <summary>
  ''' Constructor for items that carry their own database reference; when GlobalSuppress is on, the
  ''' new item starts with dirty tracking suppressed so its initial property writes are not recorded
  ''' as changes.
  ''' </summary>
  Public Sub New(ByVal pDB As FENRIZADataBase)
    MyBase.New()
    _DB_ = pDB
    If FENRIZABaseClassItem.GlobalSuppress Then
      _bSuppressDirty = True
    End If
  End Sub

  ''' <summary>
  ''' Leaves _DB_ empty, so the _DB property falls back to the global object's Database member until
  ''' SetDBAndGlobal supplies a reference.
  ''' </summary>
  Public Sub New()
    MyBase.New()
    If FENRIZABaseClassItem.GlobalSuppress Then
      _bSuppressDirty = True
    End If

  End Sub

#Region "Member Variables"
  ' Database object reference
  Protected _DB_ As FENRIZADataBase

  ''' <summary>
  ''' Resolves the database in two steps: a reference given to the constructor or SetDBAndGlobal
  ''' wins; otherwise the global object from GetGlobalClass is asked, by reflection, for a member
  ''' named Database. Returns Nothing when neither exists, so any later Load or Save would throw on
  ''' its first database call.
  ''' </summary>
  Public ReadOnly Property _DB() As FENRIZADataBase
    Get
      If _DB_ IsNot Nothing Then
        Return _DB_
      Else
        Dim oGlobal As Object = Me.GetGlobalClass
        If oGlobal IsNot Nothing Then
          Return CType(ElvaRo.Shared.FieldByName(oGlobal, "Database"), FENRIZADataBase)
        Else
          Return Nothing
        End If
      End If
    End Get
  End Property

  ' Flag for audits
  Protected _NeedsAudit As Boolean = True
  ''' <summary>
  ''' Set through IsDeleted; Save checks it before anything else and turns the save into a DELETE.
  ''' </summary>
  Protected _Deleted As Boolean = False

  'this hybrid dictionary holds a collection of changed values
  'the key is FieldName, the value is OldValue
  Protected _FieldChangeCollection As Specialized.HybridDictionary

  ''' <summary>
  ''' Exposed through EnableAutoDocket; this class only stores it.
  ''' </summary>
  Protected _EnableAutoDocket As Boolean = True

  ' Set to true to temporarily stop functions that would otherwise mark the
  ' item as no longer clean
  Protected _bSuppressDirty As Boolean = False

  ' Flag to keep track of dirty children
  Protected _ChildrenDirty As Boolean = False

  ''' <summary>
  ''' Defaults to True and is forced True by AddChildEventHandlers; when False,
  ''' GetChildCollectionProperties returns an empty list and Load, SaveChildren, RevertChildren,
  ''' IsDeleted, the ParentCollection setter and DisposeForeignKeys skip child tables.
  ''' </summary>
  Protected _HasChildTable As Boolean = True

  ''' <summary>
  ''' Guards CheckForAutoDockethandler so the global handler is attached at most once;
  ''' RemovedFromParentCollection resets it.
  ''' </summary>
  Protected _AutoDocketHandlerAdded As Boolean = False
  ''' <summary>
  ''' Keeps the exact delegate that was attached so Dispose and RemovedFromParentCollection can
  ''' detach that same instance.
  ''' </summary>
  Protected _BaseClassSaveBeginDelegate As [Delegate] = Nothing

  ' Reference to this item's parent
  Protected _ParentCollection As IPTGBaseClassCollection = Nothing

  ' Read-only status
  Protected _BaseObjectReadOnly As Boolean = False

  ''' <summary>
  ''' Created lazily by the AutoDocketCaseIDs getter.
  ''' </summary>
  Protected _AutoDocketCaseIDs As List(Of Integer) = Nothing

  ''' <summary>
  ''' True only while SuppressDirtyButAllowFieldChangedCollectionToBeModified is on; lets
  ''' SetItemChanged keep recording original values even though dirty suppression is active, so the
  ''' item can still be saved.
  ''' </summary>
  Protected _suppressDirtyAllowSave As Boolean = False
  ''' <summary>
  ''' Per-field null flags used in nullable mode, keyed by property name; Nothing until
  ''' InitAsNullible runs.
  ''' </summary>
  Protected _NullFields As Collections.Specialized.HybridDictionary = Nothing
  ''' <summary>
  ''' Once True, Save throws instead of writing the item.
  ''' </summary>
  Protected _InNullableMode As Boolean = False

  ''' <summary>
  ''' The short runtime type name, used as the cache key for the column list in
  ''' GetCSVListofDBFields.
  ''' </summary>
  Private _name As String = Me.GetType.Name
  ''' <summary>
  ''' True between StartRecording and FinalizeRecording or UndoRecordings; while set, cleared change
  ''' sets go to the recording record and Dispose does nothing.
  ''' </summary>
  Private _recordChanges As Boolean = False
  ''' <summary>
  ''' Stored and reset to False by the recording methods; this class does not read it otherwise.
  ''' </summary>
  Private _HoldRecordings As Boolean = False

  ''' <summary>
  ''' Created on first use by RecordingRecord and dropped again when a recording finishes or is
  ''' undone.
  ''' </summary>
  Private _recordingRecord As FENRIZARecordingRecord = Nothing

  ' To detect redundant calls
  Protected disposedValue As Boolean = False
  'This is used for validation
  Private _validationParser As ElvaRo.FENRIZAParser = Nothing

#End Region

#Region "Events"

  ''' <summary>
  ''' Handlers may set Cancel to stop an update or delete; the insert-time raise happens after the
  ''' change collection has been cleared, so its arguments carry a copy of the changes.
  ''' </summary>
  <Description("Event fired before (or in the case of insert new, after) a save occurs")> _
  Public Event BaseClassSaveBegin(ByVal sender As Object, ByVal e As BaseClassSaveBeginEventArgs)
  Public Event PropertyChanged(ByVal obj As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
  ''' <summary>
  ''' ChildAdded, NewChildSaved, ChildRemoved and ChildChanged are re-raised by the Handle* methods
  ''' that AddChildEventHandlers wires to each child collection, including the collection's own
  ''' Child* events, so events from deeper levels bubble up through every parent item.
  ''' </summary>
  Public Event ChildAdded(ByVal sender As Object, ByVal e As ItemAddedEventArgs)
  Public Event NewChildSaved(ByVal sender As Object, ByVal e As ItemAddedEventArgs)
  Public Event ChildRemoved(ByVal sender As Object, ByVal e As ItemRemovedEventArgs)
  Public Event ChildChanged(ByVal sender As Object, ByVal e As BaseItemChangedEventArgs)

  'Supports notification at the user level for long running operations, such as printing.
  Public Event PercentDoneNotification(ByVal sender As Object, ByVal e As PercentDoneNotificationEventArgs)

  ''' <summary>
  ''' Raised from Dispose, once, before the child and foreign-key collections are disposed.
  ''' </summary>
  Public Event Disposed(ByVal sender As Object, ByVal e As EventArgs)

  ''' <summary>Raised by Save once the row's DELETE has run and the item has been cleared.</summary>
  Public Event DeleteParentComplete(ByVal row As IPTGRow)
  ''' <summary>Raised by Save after an insert, once the new ID has been handed to the child and foreign-key collections.</summary>
  Public Event ParentIDChanged(ByVal sender As Object, ByVal e As EventArgs)

#End Region

#Region "Classes"

  ''' <summary>
  ''' Save picks exactly one of these per call: DeleteItem when IsDeleted, otherwise CreateNewItem
  ''' when ID is zero or less, otherwise UpdateItem.
  ''' </summary>
  Public Enum enumBaseSaveAction As Integer
    UpdateItem = 0
    CreateNewItem = 1
    DeleteItem = 2
  End Enum

  ''' <summary>
  ''' Event data for BaseClassSaveBegin, carrying the action and the change collection so handlers
  ''' can see which fields changed.
  ''' </summary>
  Public Class BaseClassSaveBeginEventArgs

    Private _Cancel As Boolean = False
    Private _SaveType As enumBaseSaveAction
    Private _FieldChangeCollection As Collections.Specialized.HybridDictionary = Nothing

    <Description("Returns what type of save op this is, create new, update, or delete")> _
    Public ReadOnly Property SaveType() As enumBaseSaveAction
      Get
        Return _SaveType
      End Get
    End Property

    ''' <summary>
    ''' For CreateNewItem the setter ignores the value, so an insert can never be cancelled from the
    ''' event.
    ''' </summary>
    <Description("Flip this to true if you want to force cancel this save operation! Note this cannot be changed if it is CreateNew! (Because of ID issues)")> _
    Public Property Cancel() As Boolean
      Get
        Return _Cancel
      End Get
      Set(ByVal value As Boolean)
        If SaveType <> enumBaseSaveAction.CreateNewItem Then
          _Cancel = value
        End If
      End Set
    End Property

    <Description("Collection of field names that have changed")> _
    Public ReadOnly Property FieldChangeCollection() As Collections.Specialized.HybridDictionary
      Get
        Return _FieldChangeCollection
      End Get
    End Property

    ''' <summary>
    ''' Private so every instance is created with a save type.
    ''' </summary>
    Private Sub New()
    End Sub

    ''' <summary>
    ''' The collection reference is stored, not copied: for updates and deletes it is the item's own
    ''' change collection, the same dictionary Save later turns into the UPDATE.
    ''' </summary>
    Public Sub New(ByVal pSaveType As enumBaseSaveAction, ByRef pFieldChangeCollection As Collections.Specialized.HybridDictionary)
      _SaveType = pSaveType
      _FieldChangeCollection = pFieldChangeCollection
    End Sub

  End Class

#End Region

#Region "Properties"

  ''' <summary>
  ''' Base returns Nothing; derived types may override.
  ''' </summary>
  Public Overridable ReadOnly Property AlternateParentItem() As FENRIZABaseClassItem
    Get
      Return Nothing
    End Get
  End Property

  ''' <summary>
  ''' When True, Save returns 0 immediately without touching the database.
  ''' </summary>
  Public Property BaseObjectReadOnly() As Boolean
    Get
      Return _BaseObjectReadOnly
    End Get
    Set(ByVal value As Boolean)
      _BaseObjectReadOnly = value
    End Set
  End Property

  <Description("Turns on/off autodocketing (If supported), which is an Event in the Owner Datalayers global object called HandleSave")> _
  Public Property EnableAutoDocket() As Boolean Implements IPTGBaseClassItem.EnableAutoDocket
    Get
      Return _EnableAutoDocket
    End Get
    Set(ByVal value As Boolean)
      _EnableAutoDocket = value
    End Set
  End Property

  ''' <summary>
  ''' Finds the global object in priority order: the parent collection's global object, then a
  ''' public field named GlobalClass, then a public property of that name, by reflection on the
  ''' runtime type. Returns Nothing if none exist; _DB, CheckForAutoDockethandler,
  ''' SuppressObtsInAudit, LoadChildren and the Save error path all depend on it.
  ''' </summary>
  Public Function GetGlobalClass() As Object Implements IPTGBaseClassItem.GetGlobalClass

    If ParentCollection IsNot Nothing Then
      Return ParentCollection.GetGlobalClass
    Else
      Dim globalField As FieldInfo = Me.GetType.GetField("GlobalClass")
      If globalField IsNot Nothing Then
        Return globalField.GetValue(Me)
      Else
        Dim globalProperty As PropertyInfo = Me.GetType.GetProperty("GlobalClass")
        If globalProperty IsNot Nothing Then
          Return globalProperty.GetValue(Me, New Object() {})
        Else
          Return Nothing
        End If
      End If
    End If
  End Function

#Region "Suppress Dirty"

  ''' <summary>
  ''' Plain switch for dirty tracking: while True, SetItemChanged records nothing (unless the allow
  ''' flag is also set) and ValueChanged raises no PropertyChanged. Load, Refresh, Clear and Revert
  ''' set it and then force it back to False, so a caller's own True does not survive those calls.
  ''' </summary>
  <Bindable(False)> _
  Public Property SuppressDirty() As Boolean Implements IPTGBaseClassItem.SuppressDirty
    Get
      Return _bSuppressDirty
    End Get
    Set(ByVal Value As Boolean)
      _bSuppressDirty = Value
    End Set
  End Property

  ''' <summary>
  ''' Reads the same flag as SuppressDirty. Setting True also turns on _suppressDirtyAllowSave so
  ''' original values still reach the change collection; setting False turns both off. Setting
  ''' SuppressDirty directly afterwards leaves the allow flag as it was.
  ''' </summary>
  <Bindable(False)> _
  Public Property SuppressDirtyButAllowFieldChangedCollectionToBeModified() As Boolean
    Get
      Return _bSuppressDirty
    End Get
    Set(ByVal value As Boolean)

      'The field changed collection must still be modified while suppressing dirty requests.
      'The "allow" flag is checked in SetItemChanged.

      '"Allow Save" can only be set true if suppress dirty is true!
      _bSuppressDirty = value
      If _bSuppressDirty Then
        _suppressDirtyAllowSave = True
      Else
        _suppressDirtyAllowSave = False
      End If

    End Set
  End Property

  ''' <summary>
  ''' Replays PropertyChanged for each key in the change collection, last key first, without
  ''' touching any values, so bound listeners can refresh after edits made while PropertyChanged was
  ''' suppressed. Does nothing when no changes are recorded.
  ''' </summary>
  Public Sub RaiseEventsForSuppressDirtyButAllowFieldChangeCollectionToBeModified()
    'NOTE: This function simulates the UI field changed events that normally execute after save db.
    'NOTE: we are simulating the field changed event and not actually setting the fields because that would make new entries in the field changed collection
    If Not Me._FieldChangeCollection Is Nothing Then
      For i As Integer = Me._FieldChangeCollection.Keys.Count - 1 To 0 Step -1
        Dim de As DictionaryEntry
        ' Only the key is passed on; the original value stored with it is not part of the event.
        de = New DictionaryEntry(Me._FieldChangeCollection.Keys(i), Me._FieldChangeCollection.Item(Me._FieldChangeCollection.Keys(i)))
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(CStrFromObj(de.Key)))
      Next
    End If
  End Sub

#End Region

  ''' <summary>
  ''' Returns the name of the ID field in string format, which is calculated from the table name
  ''' </summary>
  <Bindable(False)> _
  Public ReadOnly Property IDFieldName() As String
    Get
      'gets the table name - tbl PREFIX = ID name
      IDFieldName = If(Me.GetTableName.StartsWith("tbl", StringComparison.CurrentCultureIgnoreCase), Me.GetTableName.Substring(3), "") & "ID"
    End Get
  End Property

  ''' <summary>
  ''' Returns true if this item has child tables.
  ''' </summary>
  ''' <value>Read Only</value>
  ''' <returns>boolean</returns>
  <Bindable(False), _
   ListBindable(False), _
   Browsable(False)> _
  Public ReadOnly Property BaseItemHasChildTables() As Boolean
    Get
      ' Reports the same flag that makes child loading, saving, reverting and disposal run.
      Return _HasChildTable
    End Get
  End Property

  ''' <summary>
  ''' Setting a non-Nothing parent also points every child collection's ParentItem back at this item
  ''' when child tables are on, and while recording the recording record follows the new parent.
  ''' Setting Nothing only clears the reference. Property lists, field getters and the global object
  ''' are taken from the parent collection once it is set.
  ''' </summary>
  <Bindable(False), _
   ListBindable(False), _
   Browsable(False), _
   Xml.Serialization.XmlIgnore()> _
  Public Overridable Property ParentCollection() As IPTGBaseClassCollection Implements IPTGBaseClassItem.ParentCollection
    Get
      Return _ParentCollection
    End Get
    Set(ByVal Value As IPTGBaseClassCollection)
      _ParentCollection = Value
      If _recordChanges Then RecordingRecord.ParentCollection = Value
      If Value IsNot Nothing Then
        If Me._HasChildTable Then
          Dim oChildCollectionProperties As ArrayList = Me.GetChildCollectionProperties
          For Each oChildCollProp As PropertyDescriptor In oChildCollectionProperties
            Dim oChildCollection As IPTGBaseClassCollection
            oChildCollection = CType(Me.FieldByName(oChildCollProp.Name), IPTGBaseClassCollection)
            oChildCollection.ParentItem = Me
          Next
        End If
      End If
    End Set
  End Property

  ''' <summary>
  ''' Attaches the global object's non-public instance method BaseClassSaveBeginHandler to this
  ''' item's BaseClassSaveBegin event, bound to that global instance through reflection. Audit items
  ''' (cAudit) are skipped, and nothing happens without a global object or such a method. Save calls
  ''' this on every run; the flag turns later calls into no-ops.
  ''' </summary>
  Protected Sub CheckForAutoDockethandler()
    If Not TypeOf Me Is cAudit AndAlso Not _AutoDocketHandlerAdded Then
      Dim oGlobal As Object = Me.GetGlobalClass
      If oGlobal IsNot Nothing Then
        Dim handlerMethod As MethodInfo = oGlobal.GetType.GetMethod("BaseClassSaveBeginHandler", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
        If handlerMethod IsNot Nothing Then
          _BaseClassSaveBeginDelegate = [Delegate].CreateDelegate(Me.GetType.GetEvent("BaseClassSaveBegin").EventHandlerType, oGlobal, handlerMethod)
          AddHandler BaseClassSaveBegin, CType(_BaseClassSaveBeginDelegate, BaseClassSaveBeginEventHandler)
          _AutoDocketHandlerAdded = True
        End If
      End If
    End If
  End Sub

  ''' <summary>
  ''' Reads TableName from the FENRIZATableInfo attribute through GetTableAttributes, so it throws
  ''' for a type lacking that attribute.
  ''' </summary>
  Public ReadOnly Property GetTableName() As String Implements IPTGBaseClassItem.GetTableName
    Get
      Return Me.GetTableAttributes.TableName
    End Get
  End Property

  ''' <summary>
  ''' Returns true if any data in an item or children items is not yet saved
  ''' </summary>
  <Bindable(False)> _
  Public ReadOnly Property IsDirty() As Boolean
    Get
      ' True when a change collection exists (even an empty one), children are dirty, the item is
      ' flagged deleted, or ID is zero or less. Example: a new item with ID 0 is dirty with no
      ' edits; a loaded item with ID 42 becomes dirty only once SetItemChanged creates the
      ' collection. DBFieldHasChanged, by contrast, needs at least one entry.
      Return Not IsNothing(_FieldChangeCollection) Or _
             Me.ChildrenDirty Or _
             Me.IsDeleted Or _
             Me.ID <= 0
    End Get
  End Property

  ''' <summary>
  ''' The setter copies the same value into the parent collection's IsDirty, including False, so
  ''' clearing it on one item marks the whole collection clean.
  ''' </summary>
  <Bindable(False)> _
  Public Property ChildrenDirty() As Boolean Implements IPTGBaseClassItem.ChildrenDirty
    Get
      Return _ChildrenDirty
    End Get
    Set(ByVal Value As Boolean)
      _ChildrenDirty = Value
      If Me.ParentCollection IsNot Nothing Then
        Me.ParentCollection.IsDirty = Value
      End If
    End Set
  End Property

  ''' <summary>
  ''' Setting the flag cascades to every ChildTable collection marked AutoSave through
  ''' DeleteAllItemsInCollection with the same value, so deleting or undeleting a parent does the
  ''' same to those children; other child collections and foreign-key collections are untouched.
  ''' Load and Revert both set False, which also cascades.
  ''' </summary>
  <Bindable(False)> _
  Public Property IsDeleted() As Boolean Implements IPTGBaseClassItem.IsDeleted
    Get
      Return _Deleted
    End Get
    Set(ByVal Value As Boolean)
      _Deleted = Value
      If Me._HasChildTable Then
        Dim oChildCollectionProperties As ArrayList = Me.GetChildCollectionProperties
        For Each oChildCollProp As PropertyDescriptor In oChildCollectionProperties
          Dim childProp As ChildTable = DirectCast(oChildCollProp.Attributes(GetType(ChildTable)), ChildTable)
          Dim oItemType As System.Type = oChildCollProp.PropertyType

          If childProp.AutoSave Then
            Dim oChildCollection As IPTGBaseClassCollection
            oChildCollection = CType(Me.FieldByName(oChildCollProp.Name), IPTGBaseClassCollection)
            oChildCollection.DeleteAllItemsInCollection(Value)
          End If
        Next
      End If
    End Set
  End Property

#End Region

#Region "Stuff that should be overridden!"

  'This function should be overridden in derived classes that utilize AutoDocketing!
  Public Overridable Function AuditString() As String
    ' Base returns Nothing.
    Return Nothing
  End Function

#End Region

#Region "Useful Stuff"

  ''' <summary>
  ''' Returns the next available object of the requested type by going up the parent chain of
  ''' objects until it finds an instance of the requested type or runs out of objects to check
  ''' </summary>
  ''' <typeparam name="T">Type of object that derives from FENRIZABaseClassItem</typeparam>
  ''' <returns>An object of requested type or nothing if it could not be found</returns>
  Public Function GetParentOfType(Of T As FENRIZABaseClassItem)() As T
    ' Starts from the parent collection's ParentItem, so this item itself is never returned even
    ' when it is a T; walks upward until a T is found or the chain ends, giving the nearest such
    ' ancestor or Nothing.
    Dim poItemCur As FENRIZABaseClassItem = Nothing

    GetParentOfType = Nothing
    If Me.ParentCollection IsNot Nothing Then
      poItemCur = Me.ParentCollection.ParentItem
      Do Until poItemCur Is Nothing
        If TypeOf poItemCur Is T Then
          GetParentOfType = CType(poItemCur, T)
          ' Clearing the cursor ends the loop after a match.
          poItemCur = Nothing
        Else
          If Not poItemCur.ParentCollection Is Nothing Then
            poItemCur = poItemCur.ParentCollection.ParentItem
          Else
            poItemCur = Nothing
          End If
        End If
      Loop
    End If
  End Function

  ''' <summary>
  ''' Finds the child foreign-key collection whose LinkedTableName matches, ignoring case by
  ''' lowercasing both sides; the first match wins and Nothing is returned when none matches. The
  ''' collection is read through FieldByName, so its property getter runs.
  ''' </summary>
  Public Function GetForeignKeyObjectByTableName(ByVal psTableName As String) As IPTGBaseClassCollection

    Dim oFCol As IPTGBaseClassCollection = Nothing

    'There are two collections for each foreign key object, find the one
    'that references this table
    Dim oProperties As ArrayList = Me.GetChildForeignKeyProperties

    psTableName = psTableName.ToLower

    For Each oChildColPropDesc As PropertyDescriptor In oProperties
      If DirectCast(oChildColPropDesc.Attributes(GetType(ForeignKeyTable)), ForeignKeyTable).LinkedTableName.ToLower = psTableName Then
        oFCol = CType(Me.FieldByName(oChildColPropDesc.Name), IPTGBaseClassCollection)
        Exit For
      End If
    Next

    oProperties.Clear()
    oProperties = Nothing

    Return oFCol

  End Function

  ''' <summary>
  ''' Builds the comma-and-space separated DBColumn name list once per short type name and caches it
  ''' in Performance.Instance; later calls for the same type read the cache. Example: properties
  ''' CaseID and CaseNumber give "CaseID, CaseNumber". Load(piID) and CreateBaseSelectSql put this
  ''' list straight into their SELECTs.
  ''' </summary>
  Public Function GetCSVListofDBFields() As String Implements IPTGBaseClassItem.GetCSVListofDBFields

    Dim csvstring As String = String.Empty
    Dim oProperties As ArrayList

    If Performance.Instance.Contains(_name) Then
      csvstring = Performance.Instance.GetFields(_name)
    Else
      oProperties = Me.DBColumnProperties
      ' The capacity of 90 characters per column is only a size hint.
      Dim stringBuilder As New StringBuilder(oProperties.Count * 90)
      For Each pd As PropertyDescriptor In oProperties
        If stringBuilder.Length > 0 Then
          stringBuilder.Append(", ")
        End If

        stringBuilder.Append(pd.Name)
      Next

      Performance.Instance.AddField(_name, stringBuilder.ToString)
      csvstring = stringBuilder.ToString
    End If
    Return csvstring
  End Function

  ''' <summary>
  ''' Reloads the item from the database by its current ID with dirty tracking suppressed, dropping
  ''' foreign-key collections first so they are not kept from before the reload. SuppressDirty ends
  ''' False even if it was True before.
  ''' </summary>
  Public Overridable Sub Refresh()
    Try
      Me._bSuppressDirty = True
      Me.ClearForeignKeys()
      Me.Load(Me.ID)
    Finally
      Me._bSuppressDirty = False
    End Try
  End Sub

  ''' <summary>
  ''' Every child foreign-key property must have a non-public _FKT_ backing field (name matched
  ''' ignoring case), because that field is written to Nothing below. When parented, the
  ''' collection's cached getter is used; otherwise a getter is generated for this type.
  ''' </summary>
  Public Sub ClearForeignKeys()
    'nulls out the foreign collection objects so they can be reloaded again
    Dim oFKCollections As ArrayList = Me.GetChildForeignKeyProperties

    For Each FKProp As PropertyDescriptor In oFKCollections
      Dim strFieldName As String = "_FKT_" & FKProp.Name
      Dim fi As FieldInfo = Me.GetType.GetField(strFieldName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.IgnoreCase)
      Dim getter As FastPropertyGetHandler = Nothing
      If _ParentCollection IsNot Nothing Then
        getter = _ParentCollection.GetFieldGetterByName(strFieldName)
      Else
        getter = DynamicCalls.CreateFieldGetHandler(Me.GetType, fi)
      End If

      ' Handlers are removed before disposing so the old collection no longer bubbles events into
      ' this item.
      Dim oChildColl As IPTGBaseClassCollection = CType(getter(Me), IPTGBaseClassCollection)
      If Not oChildColl Is Nothing Then
        RemoveChildEventHandlers(oChildColl)
        oChildColl.Dispose()
      End If

      fi.SetValue(Me, Nothing)
    Next
    oFKCollections.Clear()
    oFKCollections = Nothing

  End Sub

  ''' <summary>
  ''' Reverts each foreign-key collection already held in its _FKT_ field (unloaded ones are
  ''' skipped) and returns the sum of their Revert counts; ChildrenDirty is cleared afterwards,
  ''' which also sets the parent collection's IsDirty to False.
  ''' </summary>
  Public Function RevertForeignKeys() As Integer Implements IPTGBaseClassItem.RevertForeignKeys
    Dim iTotalChanges As Integer = 0
    Dim oFKCollections As ArrayList = Me.GetChildForeignKeyProperties

    For Each FKProp As PropertyDescriptor In oFKCollections
      Dim strFieldName As String = "_FKT_" & FKProp.Name

      Dim fi As FieldInfo = Me.GetType.GetField(strFieldName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.IgnoreCase)

      Dim getter As FastPropertyGetHandler = Nothing
      If _ParentCollection IsNot Nothing Then
        getter = _ParentCollection.GetFieldGetterByName(strFieldName)
      Else
        getter = DynamicCalls.CreateFieldGetHandler(Me.GetType, fi)
      End If

      Dim oChildColl As IPTGBaseClassCollection = CType(getter(Me), IPTGBaseClassCollection)
      If oChildColl IsNot Nothing Then
        iTotalChanges += oChildColl.Revert
      End If
    Next
    oFKCollections.Clear()
    oFKCollections = Nothing

    ChildrenDirty = False
    Return iTotalChanges
  End Function

  ''' <summary>
  ''' Returns true if the field exists and has changed
  ''' </summary>
  ''' <param name="psFieldName"></param>
  ''' <returns></returns>
  Public Function HasFieldChanged(ByVal psFieldName As String) As Boolean
    ' The lookup uses the change collection's own key comparison; it is created with the default
    ' HybridDictionary constructor, so names must match case exactly.
    Dim bFound As Boolean = False

    If _FieldChangeCollection IsNot Nothing Then
      bFound = _FieldChangeCollection.Contains(psFieldName)
    End If

    HasFieldChanged = bFound
  End Function

  ''' <summary>
  ''' Returns true if any of the fields listed (CSV) have changed.
  ''' </summary>
  ''' <param name="psFieldNamesCSV">String of field names separated by commas.</param>
  ''' <returns></returns>
  Public Function HasAnyOfFieldChanged(ByVal psFieldNamesCSV As String) As Boolean
    ' Names are split on commas without trimming, so "Name, City" checks "Name" and " City" with
    ' its leading space; the loop stops at the first changed field.
    Dim bAnyFound As Boolean = False
    Dim parFieldNames() As String
    Dim I As Integer

    parFieldNames = Split(psFieldNamesCSV, ",")

    For I = 0 To parFieldNames.Length - 1
      If HasFieldChanged(parFieldNames(I)) Then
        bAnyFound = True
        Exit For
      End If
    Next

    Array.Clear(parFieldNames, 0, parFieldNames.Length)
    Array.Resize(parFieldNames, 0)
    parFieldNames = Nothing

    HasAnyOfFieldChanged = bAnyFound
  End Function

  ''' <summary>
  ''' Unlike IsDirty, an existing but empty change collection counts as no change here.
  ''' </summary>
  Public Function DBFieldHasChanged() As Boolean
    If _FieldChangeCollection Is Nothing OrElse _FieldChangeCollection.Count = 0 Then
      DBFieldHasChanged = False
    Else
      'There is a case where the field change collection doesnt have any info, but db save is expected!
      DBFieldHasChanged = True
    End If
  End Function

  ''' <summary>
  ''' Returns the value recorded before the field's first change, or the current value when the
  ''' field has not changed or nothing has been recorded.
  ''' </summary>
  Public Function GetFieldOriginalValue(ByVal psFieldName As String) As Object
    If _FieldChangeCollection IsNot Nothing Then
      If _FieldChangeCollection.Contains(psFieldName) Then
        GetFieldOriginalValue = _FieldChangeCollection.Item(psFieldName)
      Else
        Return Me.FieldByName(psFieldName)
      End If
    Else
      Return Me.FieldByName(psFieldName)
    End If
  End Function

  'This function is required so that the GetPreviousAuditValue below accepts all datas types
  Public Function GetPreviousAuditValue(ByVal psFieldName As String) As Object
    ' Uses this row's table and ID and the field's current value as text, with Nothing or DBNull
    ' turned into an empty string.
    Return Me.GetPreviousAuditValue(Me.GetTableName, Me.ID, psFieldName, StringUtils.GetString(Me.FieldByName(psFieldName), ""))
  End Function

  ''' <summary>
  ''' Allows you to specify any table and table ID for this audit lookup (Allows us to get audit records of joined docket items)
  ''' </summary>
  ''' <param name="psSourceTableName"></param>
  ''' <param name="psSourceTableID"></param>
  ''' <param name="psCurrentFieldName">Name of the field to look up</param>
  ''' <param name="psCurrentFieldValue"> Value of psCurrentFieldName on current object</param>
  ''' <returns></returns>
  Public Function GetPreviousAuditValue(ByVal psSourceTableName As String, _
                                        ByVal psSourceTableID As Integer, _
                                        ByVal psCurrentFieldName As String, _
                                        ByVal psCurrentFieldValue As String) As Object
    'psCurrentFieldValue needs to hold the value that psCurrentFieldName currently has in the source item.
    'Gets the last audit whose new value matches the current value and returns its old value.

    Dim sql As String = String.Empty
    Dim oValueObject As Object = Nothing

    Try
      ' Reads the named element from OldXML of the newest tblAudit row for this table and ID whose
      ' NewXML holds the current value, both read as VarChar(100), with a missing NewXML element
      ' counted as empty. Example: if Status is now Closed and the latest audit that set Closed
      ' changed it from Open, the result is Open.
      sql = "SELECT TOP 1 OldXML.value('(/" & psCurrentFieldName & ")[1]', 'VarChar(100)') " & _
            "FROM tblAudit WITH (NOLOCK) " & _
            "WHERE  SourceTableName = '" & psSourceTableName.Trim & "' AND " & _
            "SourceTableID = " & CStr(psSourceTableID) & " AND " & _
            "ISNULL(NewXML.value('(/" & psCurrentFieldName & ")[1]', 'VarChar(100)'),'')='" & StringUtils.EscapeSQL(psCurrentFieldValue) & "' " & _
            "ORDER BY AuditID DESC"
      oValueObject = Me._DB.ExecuteScalar(sql)

      Return oValueObject

    Catch oex As Exception
      ' Any failure, including a database error, is rethrown with the table, field and ID in the
      ' message.
      Throw New ApplicationException("Error Getting Previous Audit Value for " & psSourceTableName & "." & psCurrentFieldName & " ID " & CStr(psSourceTableID) & ": " & oex.Message, oex)
    End Try
  End Function

  ''' <summary>
  ''' This is a unique internal function for setting the field changed collection.
  '''  Use this when an object update is represented by more than one changed field
  ''' </summary>
  ''' <param name="psFieldName">The unique field name to add to the collection</param>
  ''' <param name="pOriginalValue">The original value object.  This object will be set to the forward change collection on the first instance of
  ''' of a fieldname being added that is not already represented in the object.</param>
  Protected Sub SetItemChanged(ByVal psFieldName As String, ByVal pOriginalValue As Object)
    'Do not accept changes to ModifyByUserID or ModifyDate
    If String.Compare(psFieldName, "modifybyuserid", StringComparison.OrdinalIgnoreCase) <> 0 AndAlso _
       String.Compare(psFieldName, "modifydate", StringComparison.OrdinalIgnoreCase) <> 0 Then

      ' A change is recorded when dirty tracking is on, or when suppression was turned on through
      ' the allow variant. ModifyByUserID and ModifyDate are filtered out above, so setting those
      ' two fields never records a change.
      If _bSuppressDirty = False OrElse _
         _suppressDirtyAllowSave Then
        If _FieldChangeCollection Is Nothing Then
          ' Created lazily; its existence alone makes IsDirty True.
          _FieldChangeCollection = New Collections.Specialized.HybridDictionary
        End If

        ' The parent collection is marked dirty on every recorded change, even a repeated one for
        ' the same field.
        If Me.ParentCollection IsNot Nothing Then
          'mark group as dirty
          Me.ParentCollection.IsDirty = True
        End If

        'only add this field once!
        If Not _FieldChangeCollection.Contains(psFieldName) Then
          ' Only the first original value is kept: editing Name from A to B and then to C leaves A
          ' stored, so Revert restores A and the update audit shows A as the old value.
          _FieldChangeCollection.Add(psFieldName, pOriginalValue)
        End If
      End If
    End If
  End Sub

#End Region

#Region "Recording"

  Public Function IsRecording() As Boolean
    Return _recordChanges
  End Function

  Public Property HoldRecordings() As Boolean
    Get
      Return _HoldRecordings
    End Get
    Set(ByVal Value As Boolean)
      _HoldRecordings = Value
    End Set
  End Property

  ''' <summary>
  ''' Indicates (if true) that this item is a new item added during a recording
  ''' </summary>
  Public Property RecordingNewItem() As Boolean
    Get
      ' The getter avoids creating a recording record just to answer False; the setter creates one
      ' if needed.
      If Not _recordingRecord Is Nothing Then
        Return RecordingRecord.NewItem
      Else
        Return False
      End If
    End Get
    Set(ByVal Value As Boolean)
      RecordingRecord.NewItem = Value
    End Set
  End Property

  ''' <summary>
  ''' Created lazily; a new record takes the current parent collection so a later Delete during
  ''' recording can find the parent's ID field.
  ''' </summary>
  Private ReadOnly Property RecordingRecord() As FENRIZARecordingRecord
    Get
      If _recordingRecord Is Nothing Then
        _recordingRecord = New FENRIZARecordingRecord
        _recordingRecord.ParentCollection = Me.ParentCollection
      End If
      Return _recordingRecord
    End Get
  End Property

  ''' <summary>
  ''' Starts recording depth-first: every ChildTable collection, then every child foreign-key
  ''' collection already held in its _FKT_ field, and finally this item, whose start time comes from
  ''' the database clock. Foreign-key collections not yet loaded are not recorded.
  ''' </summary>
  Public Overridable Sub StartRecording() Implements IPTGBaseClassItem.StartRecording
    Dim oCollection As IPTGBaseClassCollection = Nothing
    Dim currentaccessor As FastPropertyGetHandler
    Dim fi As FieldInfo

    'Traverse into all child collections
    For Each oChildColProp As PropertyDescriptor In Me.GetChildCollectionProperties
      oCollection = CType(Me.FieldByName(oChildColProp.Name), IPTGBaseClassCollection)
      If oCollection IsNot Nothing Then
        oCollection.StartRecording()
      End If
    Next

    currentaccessor = Nothing

    For Each oChildColProp As PropertyDescriptor In Me.GetChildForeignKeyProperties
      Dim strFieldName As String = "_FKT_" & oChildColProp.Name
      If Me.FieldExists(oChildColProp.Name) Then

        fi = Me.GetType.GetField(strFieldName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.IgnoreCase)
        currentaccessor = DynamicCalls.CreateFieldGetHandler(Me.GetType, fi)
        If Not currentaccessor Is Nothing Then
          oCollection = TryCast(currentaccessor(Me), IPTGBaseClassCollection)

          If oCollection IsNot Nothing Then
            oCollection.StartRecording()
          End If
        End If

      End If
    Next

    oCollection = Nothing
    currentaccessor = Nothing
    fi = Nothing

    _recordChanges = True
    Me.RecordingRecord.StartTime = Me._DB.GetCurrentDateTime

  End Sub

  ''' <summary>
  ''' Ends recording in the same order StartRecording began it, but walks GetAllForeignKeyProperties
  ''' and accepts either a collection or a single item in each _FKT_ field. An item flagged
  ''' DeletedItem during the recording is only now deleted with Delete(True), which saves it; then
  ''' the record is disposed.
  ''' </summary>
  Public Overridable Sub FinalizeRecording() Implements IPTGBaseClassItem.FinalizeRecording
    Dim oCollection As IPTGBaseClassCollection = Nothing
    Dim item As IPTGBaseClassItem = Nothing
    Dim currentaccessor As FastPropertyGetHandler
    Dim fi As FieldInfo

    'Traverse into all child collections
    For Each oChildColProp As PropertyDescriptor In Me.GetChildCollectionProperties
      oCollection = CType(Me.FieldByName(oChildColProp.Name), IPTGBaseClassCollection)
      If oCollection IsNot Nothing Then
        oCollection.FinalizeRecording()
      End If
    Next

    currentaccessor = Nothing

    For Each oChildColProp As PropertyDescriptor In Me.GetAllForeignKeyProperties
      Dim strFieldName As String = "_FKT_" & oChildColProp.Name
      If FieldExists(oChildColProp.Name) Then
        fi = Me.GetType.GetField(strFieldName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.IgnoreCase)
        currentaccessor = DynamicCalls.CreateFieldGetHandler(Me.GetType, fi)
        If Not currentaccessor Is Nothing Then
          oCollection = TryCast(currentaccessor(Me), IPTGBaseClassCollection)
          If oCollection IsNot Nothing Then
            oCollection.FinalizeRecording()
          End If
          item = TryCast(currentaccessor(Me), IPTGBaseClassItem)
          If item IsNot Nothing Then
            item.FinalizeRecording()
          End If
        End If
      End If
    Next

    oCollection = Nothing
    currentaccessor = Nothing
    fi = Nothing

    ' Recording is switched off before Delete(True), so Delete takes its normal path instead of
    ' the deferred one.
    _recordChanges = False
    Me.HoldRecordings = False

    If RecordingRecord.DeletedItem Then
      Me.Delete(True)
    End If

    RecordingRecord.Dispose()
    _recordingRecord = Nothing

  End Sub

  ''' <summary>
  ''' Undoes recorded changes recursively in the same order as FinalizeRecording, then undoes this
  ''' item's own record and saves it before disposing the record.
  ''' </summary>
  Public Overridable Sub UndoRecordings() Implements IPTGBaseClassItem.UndoRecordings
    Dim oCollection As IPTGBaseClassCollection = Nothing
    Dim item As IPTGBaseClassItem = Nothing
    Dim currentaccessor As FastPropertyGetHandler
    Dim fi As FieldInfo

    'Traverse into all child collections
    For Each oChildColProp As PropertyDescriptor In Me.GetChildCollectionProperties
      oCollection = CType(Me.FieldByName(oChildColProp.Name), IPTGBaseClassCollection)
      If oCollection IsNot Nothing Then
        oCollection.UndoRecordings()
      End If
    Next

    currentaccessor = Nothing

    For Each oChildColProp As PropertyDescriptor In Me.GetAllForeignKeyProperties
      Dim strFieldName As String = "_FKT_" & oChildColProp.Name
      If FieldExists(oChildColProp.Name) Then
        fi = Me.GetType.GetField(strFieldName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.IgnoreCase)
        currentaccessor = DynamicCalls.CreateFieldGetHandler(Me.GetType, fi)
        If Not currentaccessor Is Nothing Then
          oCollection = TryCast(currentaccessor(Me), IPTGBaseClassCollection)
          If oCollection IsNot Nothing Then
            oCollection.UndoRecordings()
          End If
          item = TryCast(currentaccessor(Me), IPTGBaseClassItem)
          If item IsNot Nothing Then
            item.UndoRecordings()
          End If
        End If
      End If
    Next

    oCollection = Nothing
    currentaccessor = Nothing
    fi = Nothing

    _recordChanges = False
    Me.HoldRecordings = False
    ' Recording is already off here, so the Save inside UndoMyRecordings clears its change
    ' collection normally instead of adding another change set.
    Me.UndoMyRecordings()

    RecordingRecord.Dispose()
    _recordingRecord = Nothing

  End Sub

  ''' <summary>
  ''' Hands this item to RecordingRecord.UndoRecordings and then saves it, so whatever that call
  ''' changes is written to the database at once.
  ''' </summary>
  Private Sub UndoMyRecordings()
    RecordingRecord.UndoRecordings(Me)
    Me.Save()
  End Sub

  ''' <summary>
  ''' Helper function that clears the FieldChangeCollection but records the changes if appropriate.
  ''' While recording, only events such as introducing a new item or saving the item should clear
  ''' the field change collection.
  ''' </summary>
  ''' <returns></returns>
  Private Function ClearFieldChangeCollection() As Boolean

    ' While recording, the dictionary is passed to the recording record and only the reference is
    ' dropped; otherwise it is emptied first and then dropped.
    If _recordChanges Then
      If _FieldChangeCollection IsNot Nothing Then
        RecordingRecord.AddChangeSet(_FieldChangeCollection)
      End If
      _FieldChangeCollection = Nothing
    Else
      If _FieldChangeCollection IsNot Nothing Then
        _FieldChangeCollection.Clear()
      End If

      _FieldChangeCollection = Nothing

    End If

    'mark group as clean
    If Me.ParentCollection IsNot Nothing Then
      ' Re-evaluated rather than set False, because the item may still be dirty through its
      ' children, its delete flag or an unsaved ID.
      Me.ParentCollection.IsDirty = Me.IsDirty
    End If
  End Function

#End Region

#Region "Property Access"

  ''' <summary>
  ''' Returns information about this table as specified in the metadata
  ''' records in tblTableList
  ''' </summary>
  ''' <returns></returns>
  Public Function GetTableAttributes() As FENRIZATableInfo
    ' Every derived type must carry FENRIZATableInfo, directly or inherited. Without it, indexing
    ' the empty attribute array throws.
    Return CType(Me.GetType().GetCustomAttributes(GetType(FENRIZATableInfo), True)(0), FENRIZATableInfo)
  End Function

  ''' <summary>
  ''' Lists the DBColumn-attributed properties. When the parent collection holds exactly this type,
  ''' its list is used instead of scanning TypeDescriptor per item. Load, insert, copy, CSV and
  ''' serialisation methods all use this list, so its order is the column order they produce.
  ''' </summary>
  Public Overridable Function DBColumnProperties() As ArrayList
    'Returns an array list of the table properties that have the attribute DBColumn

    If Me.ParentCollection IsNot Nothing AndAlso
      Me.ParentCollection.GetSingleItemType Is Me.GetType Then
      'Calling DBColumnProperties from collection instead of item, only in the case of
      'a collection parented directly to the base item.
      Return Me.ParentCollection.DBColumnProperties
    End If

    Dim oProperties As ArrayList = New ArrayList()
    Dim oDBODesc As PropertyDescriptorCollection
    oDBODesc = TypeDescriptor.GetProperties(Me.GetType)
    Dim properties As PropertyDescriptor() = New PropertyDescriptor(oDBODesc.Count) {}

    For Each pd As PropertyDescriptor In oDBODesc
      If Not IsNothing(pd.Attributes(GetType(Attributes.DBColumn))) Then
        oProperties.Add(pd)
      End If
    Next

    'Disposing a PropertyDescriptorCollection destroys dynamically generated descriptors, so it is only released here.
    oDBODesc = Nothing

    Return oProperties
  End Function

  ''' <summary>
  ''' Lists ForeignKeyTable properties that are not ParentLink, delegating to the parent collection
  ''' when there is one.
  ''' </summary>
  Public Overridable Function GetChildForeignKeyProperties() As ArrayList
    If _ParentCollection IsNot Nothing Then
      Return _ParentCollection.GetChildForeignKeyProperties
    Else
      Dim oProperties As New ArrayList
      Dim oDBODesc As PropertyDescriptorCollection
      oDBODesc = TypeDescriptor.GetProperties(Me.GetType)
      Dim properties As PropertyDescriptor() = New PropertyDescriptor(oDBODesc.Count) {}
      Dim iCounter As Integer = 0
      For Each pd As PropertyDescriptor In oDBODesc
        Dim oCol As ForeignKeyTable = CType(pd.Attributes(GetType(ForeignKeyTable)), ForeignKeyTable)
        If Not IsNothing(oCol) AndAlso Not oCol.ParentLink Then
          properties(iCounter) = pd
          iCounter += 1
          oProperties.Add(pd)
        End If
      Next

      oDBODesc = Nothing

      Return oProperties
    End If
  End Function

  ''' <summary>
  ''' Unparented, lists every ForeignKeyTable property, ParentLink ones included; when parented it
  ''' returns the parent collection's child foreign-key list.
  ''' </summary>
  Public Overridable Function GetAllForeignKeyProperties() As ArrayList
    If _ParentCollection IsNot Nothing Then
      Return _ParentCollection.GetChildForeignKeyProperties
    Else
      Dim oProperties As New ArrayList
      Dim oDBODesc As PropertyDescriptorCollection
      oDBODesc = TypeDescriptor.GetProperties(Me.GetType)
      Dim properties As PropertyDescriptor() = New PropertyDescriptor(oDBODesc.Count) {}
      Dim iCounter As Integer = 0
      For Each pd As PropertyDescriptor In oDBODesc
        Dim oCol As ForeignKeyTable = CType(pd.Attributes(GetType(ForeignKeyTable)), ForeignKeyTable)
        If Not IsNothing(oCol) Then
          properties(iCounter) = pd
          iCounter += 1
          oProperties.Add(pd)
        End If
      Next

      oDBODesc = Nothing

      Return oProperties
    End If
  End Function

  'This function returns child relationship collections
  Public Overridable Function GetAllChildCollectionProperties() As Hashtable

    Dim oNameCollection As New Hashtable

    Dim oDBODesc As PropertyDescriptorCollection
    oDBODesc = TypeDescriptor.GetProperties(Me.GetType)
    Dim properties As PropertyDescriptor() = New PropertyDescriptor(oDBODesc.Count) {}
    Dim iCounter As Integer = 0
    For Each pd As PropertyDescriptor In oDBODesc

      Dim propName As String = pd.Name
      Dim fkt As ForeignKeyTable = CType(pd.Attributes(GetType(ForeignKeyTable)), ForeignKeyTable)
      ' AndAlso binds tighter than OrElse, so this takes non-ParentLink ForeignKeyTable properties
      ' plus any property named Documents whatever its attributes.
      If Not IsNothing(fkt) AndAlso fkt.ParentLink = False OrElse propName = "Documents" Then
        properties(iCounter) = pd
        iCounter += 1
        oNameCollection.Add(pd.Name, pd)
      End If
    Next

    oDBODesc = Nothing
    properties = Nothing

    Return oNameCollection
  End Function

  ''' <summary>
  ''' Lists ChildTable-attributed properties, using the parent collection's list when parented. With
  ''' child tables off it returns an empty list even if the parent has entries.
  ''' </summary>
  Public Overridable Function GetChildCollectionProperties() As ArrayList
    If _HasChildTable AndAlso _ParentCollection IsNot Nothing Then
      Return _ParentCollection.GetChildCollectionProperties
    Else
      Dim properties As PropertyDescriptor() = Nothing
      Dim oProperties As ArrayList = New ArrayList()

      If Not _HasChildTable Then
        'does not have them, so dont get the properties
        Return oProperties
      End If

      'returns child relationship collections
      Dim oDBODesc As PropertyDescriptorCollection
      oDBODesc = TypeDescriptor.GetProperties(Me.GetType)
      properties = New PropertyDescriptor(oDBODesc.Count) {}
      Dim iCounter As Integer = 0
      Dim PDCount As PropertyDescriptor = Nothing
      For I As Integer = 0 To oDBODesc.Count - 1
        PDCount = oDBODesc.Item(I)
        If PDCount.Attributes(GetType(ChildTable)) IsNot Nothing Then
          properties(iCounter) = PDCount
          iCounter += 1
          oProperties.Add(PDCount)
        End If
      Next
      oDBODesc = Nothing
      PDCount = Nothing
      Return oProperties
    End If
  End Function
#End Region

#Region "Reset Item"

  ''' <summary>
  ''' Resets every DBColumn property to the value FilterDBNull gives for its type, with dirty
  ''' tracking off, then clears each child collection. Properties that throw NullReferenceException
  ''' on set are skipped. Only the child-dirty flag is reset; the change collection and delete flag
  ''' stay as they are, and SuppressDirty ends False.
  ''' </summary>
  Public Overridable Sub Clear() Implements IPTGBaseClassItem.Clear
    'Initialize All of Items properties to their default values.
    Dim oProperties As ArrayList = Me.DBColumnProperties
    Me._bSuppressDirty = True

    Me._ChildrenDirty = False

    For Each pd As PropertyDescriptor In oProperties
      Try
        pd.SetValue(Me, ElvaRo.Shared.FilterDBNull(pd.PropertyType, System.DBNull.Value))
      Catch ex As NullReferenceException
      End Try
    Next

    Me._bSuppressDirty = False

    'Clear all child properties recursively
    Dim oChildCollProp As ArrayList = Me.GetChildCollectionProperties
    For Each pd As PropertyDescriptor In oChildCollProp
      Dim oChildColl As IPTGBaseClassCollection = CType(Me.FieldByName(pd.Name), IPTGBaseClassCollection)
      ' Assumes each ChildTable property returns a collection.
      oChildColl.Clear()
    Next
  End Sub

#End Region

#Region "Audit Functions"

  ''' <summary>
  ''' Turns a field's current value into the object bound to an UPDATE or INSERT parameter, chosen
  ''' by the lowercased type name. Strings pass through; DBNull gives the text '' for strings, 0 for
  ''' numbers and booleans, and the marker ~|NULL|~ for dates; empty XML documents and empty GUIDs
  ''' also give that marker. Booleans become 1 or 0, other values their ToString text, and byte
  ''' arrays pass through. Example: Int32 7 gives "7", Boolean True "1". Other types throw.
  ''' </summary>
  Private Function GetParameterValue(ByVal sName As String, ByVal sType As String) As Object
    sType = sType.ToLower

    Dim objFieldValue As Object = Me.FieldByName(sName)
    Dim strValue As Object = String.Empty

    Select Case sType
      Case "system.string", "system.char"
        If Not IsDBNull(objFieldValue) Then
          Return objFieldValue.ToString
        Else
          strValue = "''"
        End If
      Case "system.int16", "system.int32", "system.int64", "system.single", "system.byte", _
           "system.uint16", "system.uint32", "system.uint64", "system.decimal", "system.double", _
           "system.sbyte"
        If IsDBNull(objFieldValue) Then
          strValue = "0"
        Else
          strValue = objFieldValue.ToString
        End If
      Case "system.boolean"
        If IsDBNull(objFieldValue) Then
          strValue = "0"
        ElseIf CBool(objFieldValue) Then
          strValue = "1"
        Else
          strValue = "0"
        End If
      Case "system.datetime"
        If IsDBNull(objFieldValue) Then
          strValue = "~|NULL|~"
        Else
          ' CDate(x) = Nothing compares with the default DateTime, so an unset date is treated
          ' like a null one.
          If CDate(objFieldValue) = Nothing Then
            strValue = "~|NULL|~"
          Else
            strValue = objFieldValue.ToString
          End If
        End If
      Case "system.xml.xmldocument"
        If CType(objFieldValue, XmlDocument).DocumentElement IsNot Nothing Then
          strValue = CType(objFieldValue, XmlDocument).InnerXml.ToString
        Else
          strValue = "~|NULL|~"
        End If
      Case "system.guid"
        If objFieldValue Is Nothing OrElse objFieldValue.ToString = "" Then
          strValue = "~|NULL|~"
        Else
          strValue = objFieldValue.ToString
        End If
      Case "system.byte[]"
        ' Byte arrays are returned as the array itself, not as text.
        strValue = objFieldValue
      Case Else
        Throw New ApplicationException("Unknown Datatype - " & sType & " - Table:  " & GetTableName & "  Field:  " & sName)
    End Select
    Return strValue
  End Function

  ''' <summary>
  ''' Same type dispatch as GetParameterValue but renders literal SQL text for the literal INSERT
  ''' builder: strings are quoted, with StringUtils.EscapeSQL applied when they contain a quote and
  ''' do not start with &lt;?xml, nulls become NULL, booleans 1 or 0, dates quoted ToString text.
  ''' XML has quotes doubled, so &lt;a&gt;it's&lt;/a&gt; becomes '&lt;a&gt;it''s&lt;/a&gt;'. Byte
  ''' arrays throw here.
  ''' </summary>
  Private Function GetSQLStatementValue(ByVal sName As String, ByVal sType As String) As String

    sType = sType.ToLower

    Dim objFieldValue As Object = Me.FieldByName(sName)
    Dim returnvalue As String = String.Empty

    Select Case sType
      Case "system.string", "system.char"
        If Not IsDBNull(objFieldValue) Then
          If objFieldValue.ToString.Contains("'") AndAlso objFieldValue.ToString.StartsWith("<?xml") = False Then
            returnvalue = String.Format("'{0}'", StringUtils.EscapeSQL(objFieldValue.ToString))
          Else
            returnvalue = String.Format("'{0}'", objFieldValue.ToString)
          End If
        Else
          returnvalue = "''"
        End If
      Case "system.int16", "system.int32", "system.int64", "system.single", "system.byte", _
           "system.uint16", "system.uint32", "system.uint64", "system.decimal", "system.double", _
           "system.sbyte"
        If IsDBNull(objFieldValue) Then
          returnvalue = "0"
        Else
          returnvalue = objFieldValue.ToString
        End If
      Case "system.boolean"
        If IsDBNull(objFieldValue) Then
          returnvalue = "0"
        ElseIf CBool(objFieldValue) Then
          returnvalue = "1"
        Else
          returnvalue = "0"
        End If
      Case "system.datetime"
        If IsDBNull(objFieldValue) Then
          returnvalue = "NULL"
        ElseIf CDate(objFieldValue) = Nothing Then
          returnvalue = "NULL"
        Else
          returnvalue = "'" & objFieldValue.ToString & "'"
        End If
      Case "system.xml.xmldocument"
        If CType(objFieldValue, XmlDocument).DocumentElement IsNot Nothing Then
          returnvalue = "'" & Replace(CType(objFieldValue, XmlDocument).InnerXml.ToString, "'", "''") & "'"
        Else
          returnvalue = "NULL"
        End If
      Case "system.guid"
        If objFieldValue Is Nothing OrElse objFieldValue.ToString = "" Then
          returnvalue = "NULL"
        Else
          returnvalue = "'" & objFieldValue.ToString & "'"
        End If
      Case Else
        Throw New ApplicationException("Unknown Datatype - " & sType & " - Table:  " & GetTableName & "  Field:  " & sName)
    End Select
    Return returnvalue
  End Function

#End Region

#Region "Parent/Child Relationship"

  ''' <summary>
  ''' True only when the runtime type is exactly ptTargetType (a subtype does not match) and the ID
  ''' equals pID.
  ''' </summary>
  Public Overloads Function Equals(ByRef ptTargetType As Type, ByVal pID As Integer) As Boolean
    Try
      Equals = False
      If MyBase.GetType.Equals(ptTargetType) Then
        If Me.ID = pID Then
          Return True
        End If
      End If
    Catch oex As Exception
      Throw New ApplicationException("Failure to Determine if " & GetObjectName(MyBase.GetType) & " is equal to " & GetObjectName(ptTargetType) & ": " & oex.Message, oex)
    End Try
  End Function

  'Short circuits at the first occurrence of the requested child.
  Public Function GetChild(ByRef ptTargetType As Type, ByVal pID As Integer, Optional ByVal pbLoadAll As Boolean = True) As FENRIZABaseClassItem

    ' Depth-first search: this item first, then each child foreign-key collection in property
    ' order, recursing into every item. With pbLoadAll False, only properties that have an _FKT_
    ' backing field are searched; a collection still Nothing is fetched through its property. A
    ' pID of 0 creates and returns a new item in the first collection whose item type is the
    ' target.
    Try
      Dim poBaseClassItem As FENRIZABaseClassItem = Nothing
      GetChild = Nothing

      If Me.Equals(ptTargetType, pID) Then
        Return Me
      End If

      'Create array of child collection property names
      Dim preFKT As String = "_FKT_"

      Dim oAryChildColProps As ArrayList = Me.GetChildForeignKeyProperties
      For Each oDesc As PropertyDescriptor In oAryChildColProps

        Dim strFieldName As String = preFKT & oDesc.Name
        Dim fi As FieldInfo = Me.GetType.GetField(strFieldName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.IgnoreCase)

        If pbLoadAll OrElse (Not fi Is Nothing) Then
          'determine if we are searching all child collections or only those currently loaded
          Dim getter As FastPropertyGetHandler = Nothing
          If _ParentCollection IsNot Nothing Then
            getter = _ParentCollection.GetFieldGetterByName(strFieldName)
          Else
            getter = DynamicCalls.CreateFieldGetHandler(Me.GetType, fi)
          End If

          Dim oChildCollection As IPTGBaseClassCollection = CType(getter(Me), IPTGBaseClassCollection)
          If oChildCollection Is Nothing Then
            'Back up to the property, which creates the collection so it can be searched.
            oChildCollection = DirectCast(Me.FieldByName(strFieldName.Replace(preFKT, "")), IPTGBaseClassCollection)
          End If

          If Not oChildCollection Is Nothing Then

            'If the requested id is zero, simply create a new item in the collection.
            If oChildCollection.GetSingleItemType.Equals(ptTargetType) AndAlso pID = 0 Then
              Return DirectCast(oChildCollection.CreateNewSingleItem(True), FENRIZABaseClassItem)
            End If

            ' Recursive calls use the default pbLoadAll of True, whatever this call was given.
            For Each item As FENRIZABaseClassItem In oChildCollection.InnerList
              poBaseClassItem = item.GetChild(ptTargetType, pID)

              If Not poBaseClassItem Is Nothing Then
                'Item was found, break the loop
                Return poBaseClassItem
              End If
            Next

          End If
        End If
      Next

      GetChild = Nothing

    Catch oex As Exception
      Throw New ApplicationException("Error attempting to Find Child in " & GetObjectName(Me) & " by Type/ID from type" & ptTargetType.Name & " with an ID of " & CStr(pID) & " LoadAll was o" & IIf(pbLoadAll, "n", "ff").ToString & ": " + oex.Message, oex)
    End Try

  End Function

  ''' <summary>
  ''' Matches by several fields: field i must Equals value i for each i, so pValueArray needs at
  ''' least as many entries as pFieldArray. Unlike the ID overload, an item of the target type that
  ''' does not match has its children skipped; collections still Nothing are skipped rather than
  ''' fetched, and pbLoadAll is passed down.
  ''' </summary>
  Public Function GetChild(ByRef ptTargetType As Type, ByVal pFieldArray() As String, ByVal pValueArray() As Object, Optional ByVal pbLoadAll As Boolean = True) As FENRIZABaseClassItem
    Try
      Dim poBaseClassItem As FENRIZABaseClassItem = Nothing
      Dim plngIndexCounter As Integer = 0
      GetChild = Nothing

      If Me.GetType.Equals(ptTargetType) Then
        Dim mbcheck As Boolean = True
        For plngIndexCounter = 0 To pFieldArray.GetUpperBound(0)
          ' Equals on the boxed value is type-sensitive: a stored Int32 5 does not equal a Long 5.
          If Me.FieldByName(pFieldArray(plngIndexCounter)).Equals(pValueArray(plngIndexCounter)) = False Then
            mbcheck = False
          End If
        Next
        If mbcheck Then
          Return Me
        End If
      Else
        'Create array of child collection property names
        Dim preFKT As String = "_FKT_"
        Dim oAryChildColProps As ArrayList = Me.GetChildForeignKeyProperties
        For Each oDesc As PropertyDescriptor In oAryChildColProps
          Dim strFieldName As String = preFKT & oDesc.Name
          Dim fi As FieldInfo = Me.GetType.GetField(strFieldName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.IgnoreCase)
          If pbLoadAll OrElse (Not fi Is Nothing) Then
            'determine if we are searching all child collections or only those currently loaded
            Dim getter As FastPropertyGetHandler = Nothing
            If _ParentCollection IsNot Nothing Then
              getter = _ParentCollection.GetFieldGetterByName(strFieldName)
            Else
              getter = DynamicCalls.CreateFieldGetHandler(Me.GetType, fi)
            End If

            Dim oChildCollection As IPTGBaseClassCollection = CType(getter(Me), IPTGBaseClassCollection)
            If Not oChildCollection Is Nothing Then
              For Each item As FENRIZABaseClassItem In oChildCollection.InnerList
                poBaseClassItem = item.GetChild(ptTargetType, pFieldArray, pValueArray, pbLoadAll)
                If Not poBaseClassItem Is Nothing Then
                  'Item was found, break the loop
                  Return poBaseClassItem
                End If
              Next
            End If
          End If
        Next
      End If
      GetChild = Nothing
    Catch oex As Exception
      Throw New ApplicationException("Error attempting to Find Child by Type/FieldArray in " & GetObjectName(Me) & " from type" & ptTargetType.Name & " with fields: " & GetObjectName(pFieldArray) & " and values " & GetObjectName(pValueArray) & " LoadAll was o" & IIf(pbLoadAll, "n", "ff").ToString & ": " + oex.Message, oex)
    End Try

  End Function

  ''' <summary>
  ''' Single-field match using Object.Equals, which also handles Nothing on either side; this item
  ''' is tested before its descendants, collections still Nothing are skipped, and deeper levels
  ''' always search with pbLoadAll True.
  ''' </summary>
  Public Function GetChild(ByRef ptTargetType As Type, _
                           ByVal pFieldName As String, _
                           ByVal pValue As Object, _
                           Optional ByVal pbLoadAll As Boolean = True) As FENRIZABaseClassItem

    Try
      Dim poBaseClassItem As FENRIZABaseClassItem = Nothing
      GetChild = Nothing

      If Me.GetType.Equals(ptTargetType) AndAlso Object.Equals(Me.FieldByName(pFieldName), pValue) Then
        Return Me
      End If

      'Create array of child collection property names
      Dim preFKT As String = "_FKT_"

      Dim oAryChildColProps As ArrayList = Me.GetChildForeignKeyProperties
      For Each oDesc As PropertyDescriptor In oAryChildColProps

        Dim strFieldName As String = preFKT & oDesc.Name
        Dim fi As FieldInfo = Me.GetType.GetField(strFieldName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.IgnoreCase)
        If pbLoadAll OrElse (Not fi Is Nothing) Then
          Dim getter As FastPropertyGetHandler = Nothing
          If _ParentCollection IsNot Nothing Then
            getter = _ParentCollection.GetFieldGetterByName(strFieldName)
          Else
            getter = DynamicCalls.CreateFieldGetHandler(Me.GetType, fi)
          End If

          Dim oChildCollection As IPTGBaseClassCollection = CType(getter(Me), IPTGBaseClassCollection)
          If Not oChildCollection Is Nothing Then

            For Each item As FENRIZABaseClassItem In oChildCollection.InnerList
              poBaseClassItem = item.GetChild(ptTargetType, pFieldName, pValue, True)
              If Not poBaseClassItem Is Nothing Then
                'Item was found, break the loop
                Return poBaseClassItem
              End If
            Next

          End If
        End If
      Next

      GetChild = Nothing
    Catch oex As Exception
      Throw New ApplicationException("Error attempting to Find Child by Type/Field/Value in " & GetObjectName(Me) & " from type" & ptTargetType.Name & " with field: " & StringUtils.GetString(pFieldName, "") & " and value " & GetObjectName(pValue) & " LoadAll was o" & IIf(pbLoadAll, "n", "ff").ToString & ": " + oex.Message, oex)
    End Try

  End Function

  ''' <summary>
  ''' Collects every collection, at any depth, whose item type is exactly ptSingleTargetType,
  ''' parents before children. The _FKT_ backing field is read first and the property getter used
  ''' only when the field is missing or Nothing; a descendant whose search throws is skipped.
  ''' </summary>
  Public Overridable Function GetChildCollection(ByRef ptSingleTargetType As Type, Optional ByVal pbLoadAll As Boolean = True) As List(Of IPTGBaseClassCollection)
    'Finds every collection of the requested item type in the child structure of this object

    Dim oBaseItemColList As New List(Of IPTGBaseClassCollection)

    Try

      For Each oDictEntry As DictionaryEntry In Me.GetAllChildCollectionProperties

        Dim oChildColPropDesc As PropertyDescriptor = CType(oDictEntry.Value, PropertyDescriptor)

        Dim strField As String = oChildColPropDesc.Name
        strField = "_FKT_" & strField

        'Must do this because some classes use the backing field and some dont!
        Dim oChildColl As IPTGBaseClassCollection = Nothing

        Dim fi As FieldInfo = Me.GetType.GetField(strField, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.IgnoreCase)
        If Not fi Is Nothing AndAlso Not fi.GetValue(Me) Is Nothing Then
          oChildColl = CType(fi.GetValue(Me), IPTGBaseClassCollection)
        ElseIf Not oChildColPropDesc.GetValue(Me) Is Nothing Then
          oChildColl = CType(oChildColPropDesc.GetValue(Me), IPTGBaseClassCollection)
        End If

        If Not oChildColl Is Nothing Then
          If oChildColl.GetSingleItemType.Equals(ptSingleTargetType) Then
            oBaseItemColList.Add(oChildColl)
          End If
          'trickle down the collection structure
          For Each item As FENRIZABaseClassItem In oChildColl.InnerList
            Dim oReturnColl As List(Of IPTGBaseClassCollection) = Nothing

            Try
              oReturnColl = item.GetChildCollection(ptSingleTargetType, True)
            Catch
              'A custom collection may not implement this; skip it.
            End Try

            If Not oReturnColl Is Nothing AndAlso oReturnColl.Count > 0 Then
              For Each colItem As IPTGBaseClassCollection In oReturnColl
                oBaseItemColList.Add(colItem)
              Next
            End If
          Next

        End If
      Next

    Catch oex As Exception
      Throw New ApplicationException("Error attempting to Find a Child collection by Type in " & GetObjectName(Me) & " from Child type" & ptSingleTargetType.Name & ": " + oex.Message, oex)
    End Try

    Return oBaseItemColList

  End Function

  ''' <summary>
  ''' Lists the collections already created behind GetAllChildCollectionProperties by reading each
  ''' _FKT_ field directly, so nothing is loaded; ValidateChildren uses it. A property without such
  ''' a field makes the whole call fail with a wrapped exception.
  ''' </summary>
  Public Function ChildCollections() As List(Of IPTGBaseClassCollection)

    Dim oBaseItemColList As New List(Of IPTGBaseClassCollection)
    Try
      For Each oDictEntry As DictionaryEntry In Me.GetAllChildCollectionProperties

        Dim oChildColPropDesc As PropertyDescriptor = CType(oDictEntry.Value, PropertyDescriptor)

        Dim strField As String = oChildColPropDesc.Name
        strField = "_FKT_" & strField

        Dim fi As FieldInfo = Me.GetType.GetField(strField, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.IgnoreCase)

        If Not fi.GetValue(Me) Is Nothing Then
          Dim oChildColl As IPTGBaseClassCollection = CType(fi.GetValue(Me), IPTGBaseClassCollection)
          If Not oChildColl Is Nothing Then
            oBaseItemColList.Add(oChildColl)
          End If
        End If
      Next
    Catch oex As Exception
      Throw New ApplicationException("Error in" & GetObjectName(Me) & " attempting to get a list of child collections: " + oex.Message, oex)
    End Try
    Return oBaseItemColList
  End Function

  Public Function ToBaseItem() As FENRIZABaseClassItem Implements IPTGBaseClassItem.ToBaseItem
    Return Me
  End Function

#End Region

#Region "ToXMLString"
  ''' <summary>
  ''' Calls SerializeData
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks>This function calls SerializeData</remarks>
  Public Function ToXMLString() As String
    Return Me.SerializeData
  End Function

  ''' <summary>
  ''' Writes the current DBColumn values as one CSV line. A value is wrapped in double quotes when
  ''' it starts or ends with a space or contains a quote, comma, CR or LF, and embedded quotes are
  ''' doubled, so a,"b" becomes "a,""b""". Nothing and DBNull give empty fields.
  ''' </summary>
  Public Function ToCSV() As String
    Dim bInQuote As Boolean = False
    Dim oProperties As ArrayList = Me.DBColumnProperties
    Dim stringBuilder As New StringBuilder(oProperties.Count * 90)
    For Each pd As PropertyDescriptor In oProperties
      If stringBuilder.Length > 0 Then
        stringBuilder.Append(",")
      End If

      Dim ovalue As String = ElvaRo.StringUtils.GetString(Me.FieldByName(pd.Name), "")

      ' I am purposely not checking for embeded single quotes because that does not
      ' imply quotes around the field if the field is to be imported into Excel
      bInQuote = False
      If (ovalue.StartsWith(" ") OrElse _
          ovalue.Contains("""") OrElse _
          ovalue.EndsWith(" ") OrElse _
          ovalue.Contains(",") OrElse _
          ovalue.Contains(vbLf) OrElse ovalue.Contains(vbCr)) Then
        bInQuote = True
      End If
      If bInQuote Then
        stringBuilder.Append("""")
        stringBuilder.Append(ovalue.Replace("""", """"""))
        stringBuilder.Append("""")
      Else
        stringBuilder.Append(ovalue)
      End If
    Next

    Return stringBuilder.ToString

  End Function

  ''' <summary>
  ''' Example: ID 42 gives the type name followed by " (42)".
  ''' </summary>
  Public Overrides Function ToString() As String
    'Returns the type name and the ID value
    Return Me.GetType().Name & " (" & ID & ")"
  End Function

#End Region

#Region "Load Object"

  ''' <summary>
  ''' Single-parameter shortcut; both shortcuts end in the IEnumerable overload.
  ''' </summary>
  Public Function LoadProcedure(ByVal procedureName As String, ByVal parameterName As String, ByVal parameterValue As Object) As Integer
    Return LoadProcedureWithParams(procedureName, New KeyValuePair(Of String, Object)(parameterName, parameterValue))
  End Function

  Public Function LoadProcedureWithParams(ByVal procedureName As String, ByVal ParamArray parameters() As KeyValuePair(Of String, Object)) As Integer
    Return LoadProcedure(procedureName, parameters)
  End Function

  Public Function LoadProcedure(ByVal procedureName As String, ByVal parameters As IEnumerable(Of KeyValuePair(Of String, Object))) As Integer
    Using cmd As DbCommand = Me._DB.GetCommand
      cmd.CommandType = CommandType.StoredProcedure
      cmd.CommandText = procedureName

      If parameters IsNot Nothing AndAlso parameters.Count > 0 Then

        Dim lParameterName As String = String.Empty

        For Each Pair As KeyValuePair(Of String, Object) In parameters
          If Not Pair.Key.StartsWith("@") Then
            lParameterName = String.Format("@{0}", Pair.Key)
          Else
            lParameterName = Pair.Key
          End If
          Dim dbParam As DbParameter = Me._DB.CreateParameter
          dbParam.ParameterName = lParameterName
          dbParam.Value = Pair.Value
          cmd.Parameters.Add(dbParam)
        Next
      End If

      'call single object load
      Return Me.Load(cmd)

    End Using
  End Function

  ''' <summary>
  ''' Base version returns 0 without loading; derived types may override.
  ''' </summary>
  Public Overridable Function Load() As Integer

  End Function

  ''' <summary>The SELECT of every DBColumn field of the table, with no WHERE clause.</summary>
  Protected Friend Overridable Function CreateBaseSelectSql() As String
    ' No NOLOCK hint or WHERE clause, unlike Load(piID).
    Return "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName
  End Function

  ''' <summary>
  ''' Builds SELECT &lt;columns&gt; FROM &lt;table&gt; WITH(NOLOCK) WHERE &lt;IDFieldName&gt; =
  ''' piID. IDFieldName drops a leading tbl (any case) from the table name and appends ID, so table
  ''' tblCase gives CaseID, while a name without that prefix gives just ID.
  ''' </summary>
  Public Overridable Function Load(ByVal piID As Integer) As Integer
    Dim strSQL As String = "SELECT " & _
                            Me.GetCSVListofDBFields & _
                           " FROM " & Me.GetTableName & _
                           " WITH(NOLOCK) WHERE " & Me.IDFieldName & " = " & CStr(piID)

    Return Me.Load(strSQL)
  End Function

  ''' <summary>
  ''' Wraps text SQL in a command from the database object and disposes it afterwards.
  ''' </summary>
  Public Overridable Function Load(ByVal psSQL As String) As Integer

    Dim lcmd As DbCommand = Me._DB.GetCommand
    Try
      lcmd.CommandType = CommandType.Text
      lcmd.CommandText = psSQL
      Return Me.Load(lcmd)
    Finally
      lcmd.Dispose()
    End Try

  End Function

  ''' <summary>
  ''' Reads every row of the result into this item's DBColumn properties, each row overwriting the
  ''' last, so a query returning two rows leaves the second row's values and a count of 2. Dirty
  ''' tracking is off for the whole load and the delete flag is cleared, cascading to AutoSave
  ''' children. After the reader closes, AutoLoad child tables are loaded and their rows added.
  ''' PushLoad and PopLoad bracket the work.
  ''' </summary>
  Public Overridable Function Load(ByRef pCmd As DbCommand) As Integer
    'Populate this object with the data

    Dim oValue As Object = Nothing
    Dim iRowCount As Integer = 0
    Dim oProperties As ArrayList = Me.DBColumnProperties
    Me._DB.PushLoad(Me.GetType.Name)
    Dim dr As DbDataReader = Me._DB.GetDataReader(pCmd)

    Try
      Me.SuppressDirty = True
      Me.IsDeleted = False
    Catch
      iRowCount = 0
    End Try

    ' The reader is fetched a second time if the first one came back closed.
    If dr.IsClosed Then
      dr = Me._DB.GetDataReader(pCmd)
    End If

    While dr.Read
      For Each pd As PropertyDescriptor In oProperties
        Try
          oValue = dr.Item(dr.GetOrdinal(pd.Name))
          ' A setter delegate is resolved per property per row from the property's declaring type.
          Dim setter As FastPropertySetHandler = DynamicCalls.GetPropertySetter(pd.ComponentType.GetProperty(pd.Name))

          ' XML columns are parsed into a new XmlDocument; DBNull gives Nothing rather than an
          ' empty document.
          If pd.PropertyType Is GetType(XmlDocument) Then
            Dim oDoc As XmlDocument = Nothing
            If Not IsDBNull(oValue) Then
              oDoc = New XmlDocument
              oDoc.LoadXml(Convert.ToString(oValue))
            Else
              oDoc = Nothing
            End If
            setter(Me, oDoc)
          Else
            ' Other values pass through FilterDBNull with the property type, so DBNull becomes a
            ' value that type can hold.
            setter(Me, ElvaRo.Shared.FilterDBNull(pd.PropertyType, oValue))
          End If
          setter = Nothing

        Catch ex As Exception
          ' On any column failure the load stack is cleared, the reader closed and dirty tracking
          ' re-enabled before rethrowing with the column, both types and the SQL; a missing column
          ' lands here because GetOrdinal throws.
          Me._DB.ClearLoadStack()
          Me._DB.CloseDataReader(dr, pCmd)
          Me.SuppressDirty = False
          Throw New ApplicationException("Field " & pd.Name & " missing (or wrong type " & pd.PropertyType.FullName & " vs " & If(oValue Is Nothing, "Nothing", oValue.GetType.FullName) & ") in the database in gathering data for " & Me.GetTableName & " SQL: " & Me.GetType.Name & " - SQL: " & pCmd.CommandText & "INNER EXCEPTION: " & ex.Message, ex)
        End Try
      Next
      iRowCount += 1
    End While

    Me._DB.CloseDataReader(dr, pCmd)

    'Special Code to load child tables correctly.
    If Me._HasChildTable Then
      iRowCount += LoadChildren()
    End If

    Me._DB.PopLoad()

    Me.SuppressDirty = False
    Return iRowCount
  End Function

  Public Function LoadChildren() As Integer Implements IPTGBaseClassItem.LoadChildren
    Dim oProperties As ArrayList = Me.GetChildCollectionProperties
    Return Me.LoadChildren(oProperties)
  End Function

  ''' <summary>
  ''' Loads each ChildTable property marked AutoLoad: the collection receives this item's database
  ''' and global object, is filled with SELECT &lt;its columns&gt; FROM ChildTableName WHERE
  ''' LinkFieldName = this ID, and then gets this item as ParentItem. Returns the total rows; each
  ''' such property must return a collection.
  ''' </summary>
  Public Function LoadChildren(ByVal pProperties As ArrayList) As Integer Implements IPTGBaseClassItem.LoadChildren
    Dim iRowCount As Integer = 0
    Dim pd As PropertyDescriptor = Nothing
    Dim ctAttrib As ChildTable = Nothing
    For I As Integer = 0 To pProperties.Count - 1
      pd = CType(pProperties(I), PropertyDescriptor)
      ctAttrib = CType(pd.Attributes(GetType(ChildTable)), ChildTable)

      If Not ctAttrib Is Nothing AndAlso ctAttrib.AutoLoad Then
        Dim oChildColl As IPTGBaseClassCollection = CType(pd.GetValue(Me), IPTGBaseClassCollection)

        oChildColl.SetDBAndGlobal(Me._DB, Me.GetGlobalClass())

        iRowCount += oChildColl.Load("SELECT " & oChildColl.GetCSVListofDBFields() & " FROM " & ctAttrib.ChildTableName & " WHERE " & ctAttrib.LinkFieldName & " = " & Me.ID.ToString)
        oChildColl.ParentItem = Me  'Should NOT cause dirty.
      End If
    Next

    pd = Nothing
    ctAttrib = Nothing
    LoadChildren = iRowCount
  End Function
#End Region

#Region "Save"

  ''' <summary>
  ''' Takes the database object's current time once, so this item and every child saved with it
  ''' share one save date.
  ''' </summary>
  Public Overridable Function Save() As Integer Implements IPTGBaseClassItem.Save
    Dim dtSaveDate As DateTime = Me._DB.GetCurrentDateTime
    Return Me.Save(dtSaveDate)
  End Function

#Region "Insert Statement"

  ''' <summary>
  ''' Literal-value INSERT builder: values are rendered by InsertGenerate, and the ID column is
  ''' omitted unless piID is positive, in which case piID itself is written.
  ''' </summary>
  <Obsolete("This is to be used only for Contoso and Fabrikam.")> _
  Public Function GetInsertStatement(Optional ByVal piID As Integer = 0) As String

    Dim sbInsertsql As New StringBuilder
    Dim lstrColumns As New StringBuilder
    Dim lstrValues As New StringBuilder
    sbInsertsql.Append("INSERT INTO " & (Me.GetTableName & " "))

    Dim oProperties As ArrayList = Me.DBColumnProperties
    For Each pd As PropertyDescriptor In oProperties
      Dim DBOAttrib As Attributes.DBColumn = CType(pd.Attributes(GetType(Attributes.DBColumn)), Attributes.DBColumn)
      If (pd.Name <> Me.IDFieldName OrElse piID > 0) Then

        'This If-Then-Else deals with the addition of commas.
        If lstrColumns.Length > 0 Then
          lstrColumns.Append(",")
          lstrValues.Append(",")
        Else
          'This is the first column added to the insert statement
          lstrColumns.Append("(")
          lstrValues.Append(" VALUES(")
        End If
        lstrColumns.Append(pd.Name)
        'LOAD the values array.
        If pd.Name = Me.IDFieldName Then
          lstrValues.Append(piID.ToString)
        Else
          lstrValues.Append(InsertGenerate.GetValueForTableInsertStatement(pd.PropertyType.Name, pd.GetValue(Me)))
        End If

      End If
    Next
    lstrValues.Append(")")
    lstrColumns.Append(") ")
    sbInsertsql.Append(lstrColumns.ToString)
    sbInsertsql.Append(lstrValues.ToString)
    Return sbInsertsql.ToString

  End Function

  Public Function GetInsertStatement(ByRef params As List(Of KeyValuePair(Of String, Object)), Optional ByVal piID As Integer = 0) As String

    Dim sbInsertsql As New StringBuilder
    Dim lstrColumns As New StringBuilder
    Dim lstrValues As New StringBuilder
    Dim lstrUpdates As New StringBuilder
    sbInsertsql.AppendFormat("INSERT INTO {0} ", Me.GetTableName)

    Dim oProperties As ArrayList = Me.DBColumnProperties
    For Each pd As PropertyDescriptor In oProperties
      Dim DBOAttrib As Attributes.DBColumn = CType(pd.Attributes(GetType(Attributes.DBColumn)), Attributes.DBColumn)
      ' The ID column test here ignores case, unlike the exact comparison used below to pick the
      ' ID value.
      If Not String.Equals(pd.Name, Me.IDFieldName, StringComparison.CurrentCultureIgnoreCase) OrElse piID > 0 Then

        'This If-Then-Else deals with the addition of commas.
        If lstrColumns.Length > 0 Then
          lstrColumns.Append(",")
          lstrValues.Append(",")
        Else
          'This is the first column added to the insert statement
          lstrColumns.Append("(")
          lstrValues.Append(" VALUES(")
        End If

        lstrColumns.Append(pd.Name)
        'LOAD the values array.
        If pd.Name = Me.IDFieldName Then
          lstrValues.AppendFormat("@{0}", Me.IDFieldName)
          params.Add(New KeyValuePair(Of String, Object)(String.Concat("@", Me.IDFieldName), piID))
        Else
          lstrValues.AppendFormat("@{0}", pd.Name)
          params.Add(New KeyValuePair(Of String, Object)(String.Concat("@", pd.Name), InsertGenerate.GetParameterValueForTableInsertStatement(pd.PropertyType.Name, pd.GetValue(Me))))
        End If

      End If
    Next
    lstrValues.Append(")")
    lstrColumns.Append(") ")
    sbInsertsql.Append(lstrColumns.ToString)
    sbInsertsql.Append(lstrValues.ToString)

    Return sbInsertsql.ToString
  End Function

#End Region

  ''' <summary>
  ''' Sets ChildrenDirty first, which also sets the parent collection's flag, so a caller can force
  ''' a save when only children changed.
  ''' </summary>
  Public Overridable Function Save(ByVal pSaveDate As DateTime, ByVal isDirty As Boolean) As Integer
    Me.ChildrenDirty = isDirty
    Return Me.Save(pSaveDate)
  End Function

  ''' <summary>
  ''' Saves this item in one transaction frame and returns rows written, children included. Order:
  ''' skip read-only items, reject nullable mode, skip clean items, push the frame, attach the
  ''' auto-docket handler, choose the action, stamp modify fields, raise BaseClassSaveBegin (not for
  ''' inserts), save children first for existing rows, then INSERT, DELETE or UPDATE this row with
  ''' its audit, and pop the frame.
  ''' </summary>
  Public Overridable Function Save(ByVal pSaveDate As DateTime) As Integer Implements IPTGBaseClassItem.Save
    'General Save Function: determines from the state of the item whether an insert,
    'update or delete is needed.

    Dim lRowCount As Integer = 0

    If Me.BaseObjectReadOnly Then
      Return lRowCount
    End If

    If _InNullableMode Then
      Throw New ApplicationException("Tried to save a base class object defined as nullible " & Me.GetType.Name & "!")
    End If

    Dim bCreateNew As Boolean = False

    ' Clean items return 0 before any transaction frame is pushed.
    If Not Me.IsDirty() Then
      Save = 0
      Exit Function
    End If

    ' Every exit after this point must balance this frame: the cancel path and success pop it, and
    ' failures call RollbackTransNow instead.
    Me._DB.PushTrans(Me.GetType.Name)

    Try
      ' Hooked here, before the event is raised, so even the first save of an item reaches the
      ' global handler.
      CheckForAutoDockethandler()

      Dim action As enumBaseSaveAction = enumBaseSaveAction.UpdateItem
      If Me.IsDeleted Then
        action = enumBaseSaveAction.DeleteItem
      ElseIf Me.ID <= 0 Then
        'Insert
        action = enumBaseSaveAction.CreateNewItem
      End If

      ' The enumerator exists only when changes are recorded; the UPDATE branch requires it, so an
      ' item dirty only through children or a new ID writes no UPDATE.
      Dim fieldChangeEnumerator As IDictionaryEnumerator = Nothing
      If Not _FieldChangeCollection Is Nothing Then
        fieldChangeEnumerator = _FieldChangeCollection.GetEnumerator
      End If

      'If there are changed values that should not be ignored and the object is not set to
      'exclude modify, then log the user and date
      If Not Me.GetTableAttributes.ExcludeModify AndAlso Not fieldChangeEnumerator Is Nothing AndAlso Me._FieldChangeCollection.Count > 0 Then
        ' Unless the table excludes modify stamps, any recorded change except a lone
        ' CCISSequenceNumber stamps ModifyByUserID (only with a logged-in user) and ModifyDate.
        ' SetItemChanged ignores those two names, so the stamps add no entries to the change
        ' collection.
        If Me._FieldChangeCollection.Count <> 1 OrElse _
           Not fieldChangeEnumerator.MoveNext() OrElse _
           Convert.ToString(fieldChangeEnumerator.Entry.Key) <> "CCISSequenceNumber" Then
          If Me._DB.CurrentUser IsNot Nothing Then
            Me.FieldByName("ModifyByUserID") = Me._DB.CurrentUser.PartyID
          End If
          Me.FieldByName("ModifyDate") = pSaveDate
        End If
      End If

      'raise event that says this object is about to be saved
      Dim oSaveArgs As New BaseClassSaveBeginEventArgs(action, _FieldChangeCollection)

      ' Inserts skip this first raise and get one later, once the new ID exists.
      If action <> enumBaseSaveAction.CreateNewItem Then
        RaiseEvent BaseClassSaveBegin(Me, oSaveArgs)
      End If

      'If any event handling object has flipped the cancel flag then we do not save
      If oSaveArgs.Cancel Then
        Me._DB.PopTrans()
        Save = 0
        Exit Function
      End If

      'Recurse for children unless new
      If Me.ID > 0 Then
        ' Existing rows save their ChildTable and foreign-key collections before their own UPDATE
        ' or DELETE; new rows must wait until they have an ID to give their children.
        lRowCount = Me.SaveChildren(pSaveDate)
        lRowCount += Me.SaveForeignKeys(pSaveDate)
        ChildrenDirty = False
      Else
        bCreateNew = True
      End If

      'Get fields and their values and construct SQL
      Dim ptProperties As ArrayList
      ptProperties = Me.DBColumnProperties()

      ' Insert path, for items with no database ID yet.
      If Me.ID <= 0 Then
        'Make sure that the object is transiently removed from the parent collection
        'while it is being saved so that it does not violate the unique constraint on object ID.
        If Me.ParentCollection IsNot Nothing AndAlso Me.ParentCollection.GetSingleItemType Is Me.GetType AndAlso Me.ParentCollection.Contains(Me.ID) Then
          ' The item is held in its collection under its temporary ID; removing it without events
          ' avoids a clash when it is re-added under the real ID.
          Me.ParentCollection.RemoveNoEvent(Me.ID)
        End If

        If Me._DB.CurrentUser IsNot Nothing Then
          Me.FieldByName("CreateByUserID") = Me._DB.CurrentUser.PartyID
        End If
        ' CreateDate takes pSaveDate, the same value the children receive.
        Me.FieldByName("CreateDate") = pSaveDate

        Dim params As New List(Of KeyValuePair(Of String, Object))
        ' Only fields whose value is not Nothing become columns, each as a named parameter; the ID
        ' column is left out.
        Dim sqlinsert As String = CreateInsertStatement(ptProperties, params)

        ' The scalar returned by the insert becomes the ID, so from here on the ID tests below
        ' treat the item as existing.
        Me.ID = Me._DB.ExecuteScalarInsert(sqlinsert, params)

        'Audit should be before the new item is added to its parent collection.
        Me.AuditRecord(True)

        If bCreateNew Then
          ' With the ID known, each item in a cascading foreign-key collection and each AutoSave
          ' child item gets it in its link field before those children are saved.
          Me.SetForeignKeyParentIDs()
          Me.SetChildTableParentIDs()
          RaiseEvent ParentIDChanged(Me, EventArgs.Empty)
          ' Assigns rather than adds; the count is still 0 for a new item at this point.
          lRowCount = Me.SaveChildren(pSaveDate)
          lRowCount += Me.SaveForeignKeys(pSaveDate)
          ChildrenDirty = False
        End If

        If Me.ID > 0 Then
          lRowCount += 1
        End If

        'Copy the changes so handlers of the save event still see them after the collection is cleared
        Dim newFieldChanges As New Collections.Specialized.HybridDictionary
        If _FieldChangeCollection IsNot Nothing Then
          For Each key As String In _FieldChangeCollection.Keys
            newFieldChanges.Add(key, _FieldChangeCollection(key))
          Next
        End If
        ' This second arguments object, for CreateNewItem, is the only BaseClassSaveBegin an
        ' insert raises; its Cancel cannot be set.
        oSaveArgs = New BaseClassSaveBeginEventArgs(action, newFieldChanges)
        ' Clearing here leaves no change collection, so the UPDATE branch below does not run for a
        ' fresh insert.
        ClearFieldChangeCollection()
        RaiseEvent BaseClassSaveBegin(Me, oSaveArgs)

        ' Re-adds the item under its new ID without collection events, then raises NewChildSaved
        ' itself unless the item was deleted meanwhile.
        If Me.ParentCollection IsNot Nothing AndAlso Me.ParentCollection.GetSingleItemType Is Me.GetType AndAlso Not Me.ParentCollection.Contains(Me.ID) Then
          Me.ParentCollection.AddItemNoEvents(Me)
          If Not Me.IsDeleted Then
            Dim addedArgs As New ItemAddedEventArgs(Me)
            RaiseEvent NewChildSaved(Me, addedArgs)
          End If
        End If
      End If

      ' Delete path: runs for any flagged item, whether it existed before or was inserted just
      ' above.
      If Me.IsDeleted Then
        ' Example: table tblCase gives DELETE FROM tblCase WHERE CaseID = @ID, with @ID bound to
        ' the current ID.
        Dim sqlDelete As String = String.Format("DELETE FROM {0} WHERE {1} = @ID", Me.GetTableName, Me.IDFieldName)
        Dim params As New List(Of KeyValuePair(Of String, Object))
        If Not params.Any(Function(x) x.Key = "@ID") Then
          params.Add(New KeyValuePair(Of String, Object)("@ID", Me.ID))
        End If
        Me._DB.ExecuteNonQuery(sqlDelete, params)
        If Not Me.ParentCollection Is Nothing Then
          Me.ParentCollection.Remove(Me.ID)
        End If
        lRowCount += 1

        'Need to audit here so deleted XML is generated rather than new XML
        Me.AuditRecord(False)
        ' Clear resets the DBColumn values and child collections; the delete flag itself stays
        ' set.
        Me.Clear()
        params = Nothing
        RaiseEvent DeleteParentComplete(Me)
      ElseIf Not _FieldChangeCollection Is Nothing AndAlso Not fieldChangeEnumerator Is Nothing Then
        'BE SURE THAT WE HAVE A COLLECTION OF CHANGED VALUES
        fieldChangeEnumerator = _FieldChangeCollection.GetEnumerator

        Dim params As New List(Of KeyValuePair(Of String, Object))
        Dim sqlUpdate As New StringBuilder(256)
        ' Builds UPDATE <table> SET with the modify stamps (unless only CCISSequenceNumber
        ' changed), then one column = @column pair per changed field, then WHERE <IDFieldName> =
        ' @<IDFieldName>. Example, spacing aside: a Name change on tblCase gives UPDATE tblCase
        ' SET ModifyByUserID = @ModifyByUserID, ModifyDate = GETDATE(), Name = @Name WHERE CaseID
        ' = @CaseID.
        sqlUpdate.AppendFormat("UPDATE {0} SET ", Me.GetTableName)
        fieldChangeEnumerator.Reset()
        Dim sqlfields As New StringBuilder(256)

        If Not Me.GetTableAttributes.ExcludeModify AndAlso Me._FieldChangeCollection.Count > 0 Then
          If Me._FieldChangeCollection.Count <> 1 OrElse _
             Not fieldChangeEnumerator.MoveNext() OrElse _
             Convert.ToString(fieldChangeEnumerator.Entry.Key) <> "CCISSequenceNumber" Then
            sqlfields.Append(" ModifyByUserID = @ModifyByUserID ")
            If Not params.Any(Function(x) x.Key = "@ModifyByUserID") AndAlso Me._DB.CurrentUser IsNot Nothing Then
              params.Add(New KeyValuePair(Of String, Object)("@ModifyByUserID", Me._DB.CurrentUser.PartyID))
            Else
              ' Without a logged-in user the stamp parameter is 0.
              params.Add(New KeyValuePair(Of String, Object)("@ModifyByUserID", 0))
            End If
            ' ModifyDate in the statement comes from the server clock, not pSaveDate, even though
            ' the property was set to pSaveDate above.
            sqlfields.Append(" , ModifyDate = GETDATE() ")
          End If
        End If
        fieldChangeEnumerator.Reset()
        Try
          ' If the change collection is modified during this loop, the InvalidOperationException
          ' is caught below and the UPDATE is built from the fields gathered so far; any other
          ' exception goes on to the rollback handler.
          While fieldChangeEnumerator.MoveNext
            Dim myitem As DictionaryEntry = fieldChangeEnumerator.Entry
            ' Every changed field must currently hold a value that is not Nothing, since its
            ' runtime type selects the conversion in GetParameterValue.
            Dim lsDataType As String = Me.FieldByName(myitem.Key.ToString).GetType.ToString.ToLower
            Dim v As Object = Me.FieldByName(myitem.Key.ToString)

            If sqlfields.Length <> 0 Then sqlfields.Append(" , ")

            sqlfields.AppendFormat("{0} = @{1}", myitem.Key.ToString, myitem.Key.ToString)

            'use type info to create a parameterized value
            If Not params.Any(Function(x) x.Key = String.Concat("@", myitem.Key.ToString)) Then
              params.Add(New KeyValuePair(Of String, Object)(String.Concat("@", myitem.Key.ToString), Me.GetParameterValue(myitem.Key.ToString, lsDataType)))
            End If
          End While
        Catch ex As InvalidOperationException
          'Collection was modified after the enumerator was instantiated.
          Dim bRuntimeException As Boolean = System.String.Equals(ex.Message, "Collection was modified after the enumerator was instantiated.", StringComparison.CurrentCultureIgnoreCase)

        Catch ex As Exception
          Throw
        End Try

        sqlUpdate.Append(sqlfields.ToString)
        sqlUpdate.AppendFormat(" WHERE {0} = @{0}", Me.IDFieldName, Me.IDFieldName)

        If Not params.Any(Function(x) x.Key = String.Concat("@", Me.IDFieldName)) Then
          params.Add(New KeyValuePair(Of String, Object)(String.Concat("@", Me.IDFieldName), Me.ID))
        End If

        ' The statement always begins with UPDATE, so SET NOCOUNT OFF is always prepended; it
        ' keeps the affected-row count reported, and that count decides whether the row counts as
        ' written.
        Dim sql As String = sqlUpdate.ToString.ToUpper.Trim
        If sql.StartsWith("UPDATE") Or sql.StartsWith("INSERT") Or sql.StartsWith("DELETE") Then
          sqlUpdate.Insert(0, "SET NOCOUNT OFF; ")
        End If
        sql = String.Empty

        Dim affectedrows As Integer = 0

        affectedrows = Me._DB.ExecuteNonQuery(sqlUpdate.ToString, params)
        ' Auditing and clearing the change collection happen only when at least one row was
        ' updated; if no row matched, the changes stay recorded and the item stays dirty.
        If affectedrows > 0 Then
          Me.AuditRecord(False)
          ClearFieldChangeCollection()
          lRowCount += 1
        End If
      End If

      ' Test hook: with a debugger attached and a file named PTBBaseClassItem.txt in the
      ' application base directory, every save throws after its SQL has run, exercising the
      ' rollback path below.
      If System.Diagnostics.Debugger.IsAttached AndAlso My.Computer.FileSystem.FileExists(System.AppDomain.CurrentDomain.BaseDirectory & "PTBBaseClassItem.txt") Then
        Throw New Exception("Test PTBBaseClassItem Error")
      End If

      ' Pairs with PushTrans at the top of the Try. The early Cancel exit pops it before
      ' leaving.
      Me._DB.PopTrans()

      ' Success returns rows from children plus this row; the cancel path and errors handled in
      ' the client return 0.
      Save = lRowCount
    Catch oex As Exception
      ' Any failure rolls the transaction back at once; outside the client (InClient False) it is
      ' then rethrown wrapped with the table and ID.
      Me._DB.RollbackTransNow()
      If Not Me._DB.InClient Then
        Throw New Exception("Transaction has rolled back (commit failed) saving " & Me.GetTableName & " and ID = " & ID & " : " + oex.Message, oex)
      Else
        'Here we are in the client
        Dim oGlobal As Object = Me.GetGlobalClass
        Dim oGlobalType As System.Type = If(oGlobal IsNot Nothing, oGlobal.GetType, Nothing)
        ' In the client the original exception is rethrown when there is no global object or it
        ' has no DontShowError field or property. Otherwise, when DontShowError is False, a
        ' rollback message is sent unless the message starts with Error During Autodocketing; when
        ' it is True, the error is swallowed. In both non-rethrow cases Save returns 0.
        If oGlobal Is Nothing OrElse _
           (Not oGlobalType.GetFields.Any(Function(x) x.Name = "DontShowError") AndAlso _
            Not oGlobalType.GetProperties.Any(Function(x) x.Name = "DontShowError")) Then
          Throw
        ElseIf Not CBool(CallByName(oGlobal, "DontShowError", CallType.Get)) Then
          If Not oex.Message.StartsWith("Error During Autodocketing") Then
            Me._DB.SendRollBackMessage(New cRollBackException(enumRollBackExceptionType.PTBBaseClassItem, oex, True))
          End If
        End If
      End If

    End Try
  End Function

  Private Function CreateInsertStatement(ByVal ptProperties As ArrayList, ByRef params As List(Of KeyValuePair(Of String, Object))) As String

    Try

      Dim sFieldNames As StringBuilder = New System.Text.StringBuilder
      Dim sFieldValues As StringBuilder = New System.Text.StringBuilder

      Dim idFieldName As String = Me.IDFieldName

      For Each pd As PropertyDescriptor In ptProperties
        If Not String.Equals(pd.Name, idFieldName, StringComparison.CurrentCultureIgnoreCase) Then
          Dim poField As Object = Me.FieldByName(pd.Name)

          'only builds insert clause for non empty fields
          If Not poField Is Nothing Then

            If sFieldNames.Length > 0 Then
              sFieldNames.Append(",")
            End If

            If sFieldValues.Length > 0 Then
              sFieldValues.Append(",")
            End If

            sFieldNames.Append(pd.Name)

            'The parameter name is based on the field name.
            sFieldValues.AppendFormat("@{0}", pd.Name)
            params.Add(New KeyValuePair(Of String, Object)(String.Concat("@", pd.Name), Me.GetParameterValue(pd.Name, poField.GetType.ToString)))
          End If
        End If
      Next

      'The insert does not have the ID field.
      Dim sbldr As New StringBuilder
      sbldr.AppendFormat("INSERT INTO {0} ({1}) VALUES ({2})", Me.GetTableName, sFieldNames.ToString, sFieldValues.ToString)
      Return sbldr.ToString

    Catch oex As Exception
      Throw New ApplicationException("Error in" & GetObjectName(Me) & " trying to create an insert statement: " & oex.Message, oex)
    End Try

  End Function

  ''' <summary>
  ''' Literal-value variant: every non-ID field is included and rendered by GetSQLStatementValue, so
  ''' a field holding Nothing makes the whole call fail with a wrapped exception, its runtime type
  ''' being needed.
  ''' </summary>
  Private Function CreateInsertStatement(ByVal ptProperties As ArrayList) As String

    Try
      Dim sFieldNames As New StringBuilder
      Dim sFieldValues As New StringBuilder

      Dim idFieldName As String = Me.IDFieldName

      For Each pd As PropertyDescriptor In ptProperties
        If String.Compare(pd.Name, idFieldName, True) <> 0 Then   'Case InSensitive
          'this if then is only for adding commas...
          If sFieldNames.Length > 0 Then
            sFieldNames.Append(",")
          End If
          If sFieldValues.Length > 0 Then
            sFieldValues.Append(",")
          End If

          sFieldNames.Append(pd.Name)

          sFieldValues.Append(Me.GetSQLStatementValue(pd.Name, Me.FieldByName(pd.Name).GetType.ToString))
        End If
      Next

      Dim sbldr As New StringBuilder
      sbldr.Append("INSERT INTO ")
      sbldr.Append(Me.GetTableName)
      sbldr.Append(" (" & sFieldNames.ToString & ") ")
      sbldr.Append("VALUES")
      sbldr.Append(" (" & sFieldValues.ToString & ")")
      Return sbldr.ToString

    Catch oex As Exception
      Throw New ApplicationException("Error in" & GetObjectName(Me) & " trying to create an insert statement: " & oex.Message, oex)
    End Try

  End Function

  ''' <summary>
  ''' Saves only foreign-key collections already held in their _FKT_ field whose ForeignKeyTable
  ''' attribute has CascadeSave, and returns their summed row counts.
  ''' </summary>
  Public Overridable Function SaveForeignKeys(ByVal pSaveDate As DateTime) As Integer

    Dim iRowCount As Integer = 0
    Dim oProperties As ArrayList = Me.GetChildForeignKeyProperties
    Dim pd As PropertyDescriptor = Nothing

    For iCount As Integer = 0 To oProperties.Count - 1
      pd = CType(oProperties(iCount), PropertyDescriptor)
      Dim preFKT As String = "_FKT_"
      Dim strFieldName As String = preFKT & pd.Name

      ' FieldExists checks the public property, but the value is read from the non-public _FKT_
      ' field, so an unloaded collection is not created just to be saved.
      If Me.FieldExists(pd.Name) Then
        Dim fi As FieldInfo = Me.GetType.GetField(strFieldName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.IgnoreCase)

        'Dynamically generates a method to quickly grab the variable from the class.
        Dim prptr As FastPropertyGetHandler = Nothing
        prptr = DynamicCalls.CreateFieldGetHandler(Me.GetType, fi)

        If Not prptr Is Nothing Then
          Dim oChildColl As IPTGBaseClassCollection = TryCast(prptr.Invoke(Me), IPTGBaseClassCollection)

          If Not oChildColl Is Nothing Then
            Dim foreignDesc As ForeignKeyTable = CType(pd.Attributes(GetType(ForeignKeyTable)), ForeignKeyTable)
            If foreignDesc.CascadeSave Then
              iRowCount += oChildColl.Save(pSaveDate)
            End If
          End If
        End If
      End If
    Next
    SaveForeignKeys = iRowCount
  End Function

  ''' <summary>
  ''' For each loaded CascadeSave foreign-key collection, writes this item's ID into LinkedFieldName
  ''' on every item, whatever its current value. Returns True.
  ''' </summary>
  Public Overridable Function SetForeignKeyParentIDs() As Boolean
    'This will set the table key (Parent ID) for all records
    'to be saved in the collection that is not already set

    Dim oProperties As ArrayList = Me.GetChildForeignKeyProperties

    For Each pd As PropertyDescriptor In oProperties
      Dim preFKT As String = "_FKT_"

      Dim strFieldName As String = preFKT & pd.Name
      Dim fi As FieldInfo = Me.GetType.GetField(strFieldName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.IgnoreCase)

      Dim prptr As FastPropertyGetHandler = Nothing
      If Me.FieldExists(pd.Name) Then
        prptr = DynamicCalls.CreateFieldGetHandler(Me.GetType, fi)

        Dim oChildColl As IPTGBaseClassCollection = Nothing

        If Not prptr Is Nothing Then
          oChildColl = TryCast(prptr.Invoke(Me), IPTGBaseClassCollection)

          If Not oChildColl Is Nothing Then

            Dim foreignDesc As ForeignKeyTable = CType(pd.Attributes(GetType(ForeignKeyTable)), ForeignKeyTable)

            If foreignDesc.CascadeSave Then
              For Each oChildItem As FENRIZABaseClassItem In oChildColl.InnerList
                oChildItem.FieldByName(foreignDesc.LinkedFieldName) = Me.ID
              Next
            End If
          End If
        End If
      End If
    Next

    Return True
  End Function

  ' Saves all child records
  Public Function SaveChildren(ByVal pSaveDate As DateTime) As Integer Implements IPTGBaseClassItem.SaveChildren
    ' Returns 0, the function default, when child tables are off.
    If Me._HasChildTable Then
      Return Me.SaveChildren(pSaveDate, Me.GetChildCollectionProperties)
    End If
  End Function

  'This must be overridden in programs who arent multicase but who have multicase tables.
  Public Overridable Function SaveChildren(ByVal pSaveDate As DateTime, ByRef pProperties As ArrayList) As Integer Implements IPTGBaseClassItem.SaveChildren
    Dim iRowCount As Integer = 0
    For Each pd As PropertyDescriptor In pProperties

      Dim cthAttrib As ChildTable = CType(pd.Attributes(GetType(ChildTable)), ChildTable)
      Dim oItemType As Type = pd.PropertyType
      If cthAttrib.AutoSave Then
        Dim oChildColl As IPTGBaseClassCollection = CType(Me.FieldByName(pd.Name), IPTGBaseClassCollection)
        iRowCount += oChildColl.Save(pSaveDate)
      End If
    Next
    Return iRowCount

  End Function

  ' Sets the Parent's ID number in all children
  Public Overridable Function SetChildTableParentIDs() As Boolean
    'This will set the table key (Parent ID) for all records
    'to be saved in the collection that is not already set

    Dim oProperties As ArrayList = Me.GetChildCollectionProperties

    ' Writes this item's ID into LinkFieldName of every item in each AutoSave ChildTable
    ' collection, as Save does right after an insert, so those children's rows point at the new
    ' parent.
    For Each pd As PropertyDescriptor In oProperties

      Dim cthAttrib As ChildTable = CType(pd.Attributes(GetType(ChildTable)), ChildTable)
      Dim oItemType As Type = pd.PropertyType
      If cthAttrib.AutoSave Then
        Dim oChildColl As IPTGBaseClassCollection = CType(Me.FieldByName(pd.Name), IPTGBaseClassCollection)
        For Each oItem As FENRIZABaseClassItem In oChildColl.InnerList
          oItem.FieldByName(cthAttrib.LinkFieldName) = Me.ID
        Next
      End If
    Next
    Return True
  End Function

#End Region

#Region "Revert"

  ''' <summary>
  ''' Restores each changed field to its recorded original value with dirty tracking off, then
  ''' clears the change collection (handing it to the recording record while recording). Only when
  ''' no field changes exist are foreign-key collections reverted, and only that branch adds to the
  ''' return value. The delete flag is always cleared, cascading to AutoSave children, even for a
  ''' clean item.
  ''' </summary>
  Public Overridable Function Revert() As Integer Implements IPTGBaseClassItem.Revert
    Revert = 0
    If Me.IsDirty Then
      If _FieldChangeCollection IsNot Nothing Then

        Dim oEnumerator As IDictionaryEnumerator = _FieldChangeCollection.GetEnumerator

        ' Return collection enumerator to default position (before first element)
        oEnumerator.Reset()
        Dim oPreloadProps As ArrayList = Me.DBColumnProperties()
        _bSuppressDirty = True

        While oEnumerator.MoveNext
          'set it to the original contents that were saved in the FieldChangeCollection
          Me.FieldByName(oEnumerator.Key.ToString) = oEnumerator.Value
        End While

        ClearFieldChangeCollection()

        _bSuppressDirty = False

      Else
        'Revert has no effect on the database, only on the changed values.
        Revert += Me.RevertForeignKeys()
      End If
    End If
    Me.IsDeleted = False
  End Function

  ''' <summary>
  ''' Single-field revert: restores only fieldName (exact key match) and removes its entry, leaving
  ''' other changes in place; the change collection itself is kept even when this empties it.
  ''' </summary>
  Public Overridable Function Revert(ByVal fieldName As String) As Integer Implements IPTGBaseClassItem.Revert
    Revert = 0
    If Me.IsDirty Then
      If _FieldChangeCollection IsNot Nothing Then

        Dim oEnumerator As IDictionaryEnumerator = _FieldChangeCollection.GetEnumerator
        Dim prevalue As Object = Me.FieldByName(fieldName)

        ' Return collection enumerator to default position (before first element)
        oEnumerator.Reset()
        Dim oPreloadProps As ArrayList = Me.DBColumnProperties()
        _bSuppressDirty = True

        While oEnumerator.MoveNext
          'set it to the original contents that were saved in the FieldChangeCollection
          If oEnumerator.Key.ToString = fieldName Then
            Me.FieldByName(oEnumerator.Key.ToString) = oEnumerator.Value
            Exit While
          End If

        End While

        _FieldChangeCollection.Remove(fieldName)

        _bSuppressDirty = False

      Else
        Revert += Me.RevertForeignKeys()

      End If
    End If
    Me.IsDeleted = False
  End Function

  ''' <summary>
  ''' Returns 0 when child tables are off.
  ''' </summary>
  Public Function RevertChildren() As Integer Implements IPTGBaseClassItem.RevertChildren
    If Me._HasChildTable Then
      RevertChildren = Me.RevertChildren(Me.GetChildCollectionProperties)
    Else
      Return 0
    End If
  End Function

  ''' <summary>
  ''' Reverts every listed child collection, whether AutoSave or not, and sums their counts; each
  ''' property must return a collection.
  ''' </summary>
  Public Overridable Function RevertChildren(ByVal pProperties As ArrayList) As Integer Implements IPTGBaseClassItem.RevertChildren
    RevertChildren = 0
    For Each pd As PropertyDescriptor In pProperties
      Dim cthAttrib As ChildTable = CType(pd.Attributes(GetType(ChildTable)), ChildTable)
      Dim oItemType As Type = pd.PropertyType
      RevertChildren += CType(Me.FieldByName(pd.Name), IPTGBaseClassCollection).Revert()
      ' Every descriptor in the list is reverted and the counts are summed.
    Next

  End Function

#End Region

#Region "Init"

  ''' <summary>
  ''' Empty hook for derived types.
  ''' </summary>
  Public Overridable Sub Init()

  End Sub

#End Region

#Region "Deletion"

  ''' <summary>
  ''' Outside a recording, flags the item deleted (cascading to AutoSave children) and, with bSave,
  ''' saves it at once and removes it from its parent collection. During a recording, an item not
  ''' marked RecordingNewItem is detached instead: it joins the parent collection's DeletedITems, is
  ''' flagged DeletedItem, has its parent ID negated and is saved, so FinalizeRecording can delete
  ''' it for real.
  ''' </summary>
  Public Overridable Sub Delete(Optional ByVal bSave As Boolean = False)
    If _recordChanges Then
      If Not RecordingRecord.NewItem Then

        If Me.ParentCollection IsNot Nothing Then
          Me.ParentCollection.DeletedITems.Add(Me)
        End If

        RecordingRecord.DeletedItem = True

        If Not Me.RecordingRecord.ParentCollection Is Nothing AndAlso _
          Not Me.RecordingRecord.ParentCollection.ParentItem Is Nothing Then
          Dim parentidfield As String = Me.RecordingRecord.ParentCollection.ParentItem.IDFieldName
          If FieldExists(parentidfield) Then
            Dim parentID As Integer = CIntFromObj(Me.FieldByName(parentidfield))
            ' Example: parent ID 42 is stored as -42, so the row no longer matches the parent's
            ' child query yet keeps the number.
            Me.FieldByName(parentidfield) = -1 * parentID
            If Not Me.ParentCollection Is Nothing Then
              'remove the object...
              Me.ParentCollection.Remove(Me.ID)
            End If
            ' Leaving here skips setting IsDeleted, so this Save writes an update of the link
            ' rather than a DELETE.
            Me.Save()
            Exit Sub
          End If
        End If
      End If
    End If

    ' Reached outside recordings, for items created during the recording, and when the parent's ID
    ' field is not a property of this item.
    Me.IsDeleted = True
    If bSave Then
      Me.Save()
      If Not Me.ParentCollection Is Nothing Then
        'remove the object...
        Me.ParentCollection.Remove(Me.ID)
      End If

    End If

  End Sub

#End Region

#Region "Audits"

#Region "implement IDisposable"
  ''' <summary>
  ''' While recording, Dispose returns without doing anything or marking the item disposed, so a
  ''' call after recording ends still cleans up. Otherwise the first call detaches the auto-docket
  ''' handler, raises Disposed, releases the validation parser (only when disposing), disposes
  ''' foreign-key and child collections, drops the change collection and parent, and removes the
  ''' nullable-mode handler.
  ''' </summary>
  Protected Overridable Sub Dispose(ByVal disposing As Boolean)
    'While we are recording, do not permit this object to be destroyed.
    If _recordChanges Then Exit Sub

    If Not Me.disposedValue Then
      If _BaseClassSaveBeginDelegate IsNot Nothing Then
        RemoveHandler BaseClassSaveBegin, CType(_BaseClassSaveBeginDelegate, BaseClassSaveBeginEventHandler)
        _BaseClassSaveBeginDelegate = Nothing
      End If
      RaiseEvent Disposed(Me, EventArgs.Empty)

      If disposing Then
        If Me._validationParser IsNot Nothing Then
          Me._validationParser.Dispose()
          Me._validationParser = Nothing
        End If
      End If

      DisposeForeignKeys()

      Me._FieldChangeCollection = Nothing
      ' Going through the ParentCollection property with Nothing only clears the reference; the
      ' re-parenting loop in its setter runs only for a non-Nothing value.
      Me.ParentCollection = Nothing

      If IsNullibleMode Then RemoveHandler Me.PropertyChanged, AddressOf NullFieldChangedHandler

    End If
    Me.disposedValue = True
  End Sub

  Public Overridable Sub Dispose() Implements IDisposable.Dispose
    ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
    Me.Dispose(True)
  End Sub

#End Region

  Public ReadOnly Property IsDisposed() As Boolean
    Get
      Return disposedValue
    End Get
  End Property

  ''' <summary>
  ''' Disposes every child foreign-key collection currently held and writes Nothing into its _FKT_
  ''' field, then, when child tables are on, disposes each ChildTable collection and sets its
  ''' property to Nothing. When parented, a public property literally named _FKT_&lt;name&gt; is
  ''' tried before the backing field.
  ''' </summary>
  Public Sub DisposeForeignKeys()
    Dim oProperties As ArrayList = Me.GetChildForeignKeyProperties
    Dim pd As PropertyDescriptor = Nothing
    Dim preFKT As String = "_FKT_"
    For Each pd In oProperties
      Dim strFieldName As String = preFKT & pd.Name
      Dim fi As FieldInfo = Me.GetType.GetField(strFieldName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.IgnoreCase)

      Dim oColl As Object = Nothing
      If _ParentCollection IsNot Nothing Then
        Dim pi As PropertyInfo = Me.GetType.GetProperty(strFieldName)
        If Not pi Is Nothing Then
          oColl = pi.GetValue(Me, Nothing)
        End If
      End If

      If oColl Is Nothing AndAlso Not fi Is Nothing Then
        oColl = DynamicCalls.CreateFieldGetHandler(Me.GetType, fi).Invoke(Me)
      End If
      Dim oChildColl As IPTGBaseClassCollection = TryCast(oColl, IPTGBaseClassCollection)

      If Not oChildColl Is Nothing Then
        oChildColl.Dispose()
        ElvaRo.Shared.GetFieldSetterByTypeAndName(Me.GetType, strFieldName).Invoke(Me, Nothing)
      End If
    Next

    If _HasChildTable Then
      Dim oChildProperties As ArrayList = Me.GetChildCollectionProperties
      For Each pd In oChildProperties

        Dim cthAttrib As ChildTable = CType(pd.Attributes(GetType(ChildTable)), ChildTable)
        DirectCast(Me.FieldByName(pd.Name), IDisposable).Dispose()
        'reset to nothing in case this is called again later...
        pd.SetValue(Me, Nothing)
      Next
    End If
  End Sub

  ''' <summary>
  ''' Set to false if you want this object to not use normal auditing, this would be used for audit like objects
  ''' which would otherwise cause the system to go into a loop auditing its self.
  ''' </summary>
  <Bindable(False), _
   Xml.Serialization.XmlIgnore()> _
  Public Overridable Property NeedsAudit() As Boolean
    Get
      ' Auditing requires both that the table's FENRIZATableInfo does not exclude audits and that
      ' the flag has not been turned off.
      Return Not Me.GetTableAttributes.ExcludeAudit AndAlso _NeedsAudit
    End Get
    Set(ByVal Value As Boolean)
      _NeedsAudit = Value
    End Set
  End Property

  ''' <summary>
  ''' True if any DBColumn property's attribute has OBTS set; every property listed by
  ''' DBColumnProperties carries that attribute, so the lookup always finds one.
  ''' </summary>
  Public Function HasObtsField() As Boolean
    ' Check OBTS status of this table

    'default false then set true and break if we find it
    Dim obts As Boolean = False

    Dim names As ArrayList = Me.DBColumnProperties()
    For Each pd As PropertyDescriptor In names
      If Me.FieldAttributes(pd.Name).OBTS Then
        obts = True
        Exit For
      End If
    Next

    Return obts
  End Function

  ''' <summary>
  ''' Throws through FieldAttributes when no such property exists, and fails when the property has
  ''' no DBColumn attribute.
  ''' </summary>
  Public Function IsObtsField(ByVal psFieldName As String) As Boolean
    Return Me.FieldAttributes(psFieldName).OBTS
  End Function

  ''' <summary>
  ''' Reads a SuppressObtsInAudit property from the global object by reflection; False when there is
  ''' no global object or no such property.
  ''' </summary>
  Private Function SuppressObtsInAudit() As Boolean
    Dim onecheck As Boolean = False
    Dim oGlobal As Object = Me.GetGlobalClass
    If Not oGlobal Is Nothing Then
      Dim globalpropertyMethod As PropertyInfo = oGlobal.GetType.GetProperty("SuppressObtsInAudit")
      If Not globalpropertyMethod Is Nothing Then
        onecheck = Convert.ToBoolean(globalpropertyMethod.GetValue(oGlobal, Reflection.BindingFlags.GetProperty, Nothing, Nothing, Nothing))
      End If
    End If
    Return onecheck
  End Function

  ''' <summary>
  ''' Writes at most one audit row through cAudits, only when auditing is enabled on the database
  ''' object and NeedsAudit holds. With bNeedsInsert it writes an INSERT audit of the changed fields
  ''' (the full row when deleted) and stops. Otherwise a deleted item writes a DELETE audit with the
  ''' full row as old XML, and a changed item an UPDATE audit with old and new values. Every
  ''' exception is swallowed, so an audit failure never fails the save.
  ''' </summary>
  Public Overridable Sub AuditRecord(ByVal bNeedsInsert As Boolean)
    Try
      If Me._DB.AuditingEnabled Then
        'Auditing is Turned On
        If Me.NeedsAudit Then
          If bNeedsInsert Then
            Using audits As New cAudits(Me._DB)
              Dim newAudit As cAudit = audits.CreateNew
              newAudit.Action = "INSERT"
              newAudit.SourceTableName = Me.GetTableName
              newAudit.SourceTableID = Me.ID
              If Me._DB.CurrentUser IsNot Nothing Then
                newAudit.LoginHistoryID = Me._DB.CurrentUser.LoginHistoryID
              End If

              'Determine OBTS Status
              newAudit.OBTS = (Me.HasObtsField AndAlso Not Me.SuppressObtsInAudit)

              ' Parent table name and ID come from the parent collection's ParentItem when there
              ' is one; for inserts and deletes the OBTS flag is set when any column of the table
              ' is OBTS, unless the global object suppresses it.
              If Not Me.ParentCollection Is Nothing AndAlso Not Me.ParentCollection.ParentItem Is Nothing Then
                newAudit.ParentTableID = Me.ParentCollection.ParentItem.ID
                newAudit.ParentTableName = Me.ParentCollection.ParentItem.GetTableName
              End If

              Dim NewXML As String = ""
              If Not Me.IsDeleted Then
                NewXML = Me.SerializeNewChanges
              Else
                'serialize all data, to help protect against deleted records without audits
                NewXML = Me.ToXMLString()
              End If
              newAudit.NewXML = NewXML

              'If we have not actually added any audit XML then don't insert the audit.
              If newAudit.NewXML.Trim.Length > 0 Then
                ' An INSERT audit is skipped when nothing serialized, as when only creation
                ' stamps, ModifyByUserID or the ID field were recorded.
                newAudit.InsertRecord()
              End If
              newAudit.Dispose()
            End Using
            Exit Sub
          End If
        End If
        'Case where the change history is being recorded
        If Me.NeedsAudit AndAlso Me.IsDirty Then
          ' The delete case always writes its audit, whereas the update case needs a change
          ' collection and non-empty new XML.
          If Me.IsDeleted Then
            'Record deleted item in audit log
            Using audits As New cAudits(Me._DB)
              Dim newAudit As cAudit = audits.CreateNew
              newAudit.Action = "DELETE"

              newAudit.SourceTableName = Me.GetTableName
              newAudit.SourceTableID = Me.ID
              If Me._DB.CurrentUser IsNot Nothing Then
                newAudit.LoginHistoryID = Me._DB.CurrentUser.LoginHistoryID
              End If
              'Determine OBTS Status
              newAudit.OBTS = (Me.HasObtsField AndAlso Not Me.SuppressObtsInAudit)

              If Not Me.ParentCollection Is Nothing AndAlso Not Me.ParentCollection.ParentItem Is Nothing Then
                newAudit.ParentTableID = Me.ParentCollection.ParentItem.ID
                newAudit.ParentTableName = Me.ParentCollection.ParentItem.GetTableName
              End If

              newAudit.OldXml = Me.ToXMLString
              newAudit.InsertRecord()
              newAudit.Dispose()
            End Using
          Else
            'An insert audit was not written above, so record the update.
            If Not _FieldChangeCollection Is Nothing Then
              Using audits As New cAudits(Me._DB)

                Dim newAudit As cAudit = audits.CreateNew
                newAudit.Action = "UPDATE"

                newAudit.SourceTableName = Me.GetTableName
                newAudit.SourceTableID = Me.ID
                If Me._DB.CurrentUser IsNot Nothing Then
                  newAudit.LoginHistoryID = Me._DB.CurrentUser.LoginHistoryID
                End If

                If Not Me.ParentCollection Is Nothing AndAlso Not Me.ParentCollection.ParentItem Is Nothing Then
                  newAudit.ParentTableID = Me.ParentCollection.ParentItem.ID
                  newAudit.ParentTableName = Me.ParentCollection.ParentItem.GetTableName
                End If

                Dim NewXML As String = ""
                If Not Me.IsDeleted Then
                  NewXML = Me.SerializeNewChanges
                  newAudit.OldXml = Me.SerializeOldChanges
                Else
                  'serialize all data, to help protect against deleted records without audits
                  newAudit.OldXml = Me.ToXMLString
                End If
                newAudit.NewXML = NewXML

                Dim fieldChangeEnumerator As IDictionaryEnumerator = _FieldChangeCollection.GetEnumerator

                While fieldChangeEnumerator.MoveNext
                  Dim d As DictionaryEntry = fieldChangeEnumerator.Current

                  ' For updates the OBTS flag depends only on the changed fields, unlike inserts
                  ' and deletes, which look at every column.
                  If Me.IsObtsField(d.Key.ToString) AndAlso Not Me.SuppressObtsInAudit() Then
                    newAudit.OBTS = True
                    Exit While
                  End If
                End While

                'If we have not actually added any audit XML then don't insert the audit.
                If newAudit.NewXML.Trim.Length > 0 Then
                  newAudit.InsertRecord()
                End If

                newAudit.Dispose()
              End Using
            End If
          End If
        End If
      End If
    Catch ex As Exception
      'We don't really want any audit failures to block anything
    End Try
  End Sub

  ''' <summary>
  ''' Serializes the current values of the changed fields as sibling elements with no root, such as
  ''' &lt;Name&gt;Ann&lt;/Name&gt;&lt;Count&gt;5&lt;/Count&gt;; CreateByUserID, CreateDate,
  ''' ModifyByUserID and the ID field are left out. Keys containing Password become Base64 of the
  ''' ASCII bytes; strings go through StringUtils.XmlEncode; other values have &amp;, &lt; and &gt;
  ''' escaped. Returns an empty string when nothing is recorded or every key is skipped.
  ''' </summary>
  Public Function SerializeNewChanges() As String
    'constructs the Audit record for changes in a standardized XML format

    If Not _FieldChangeCollection Is Nothing Then
      Dim s As New Text.StringBuilder(_FieldChangeCollection.Count * 80)
      For Each d As DictionaryEntry In _FieldChangeCollection
        Select Case CStr(d.Key)
          Case "CreateByUserID", "CreateDate", "ModifyByUserID"
          ' type of modification that we do not want to add to the audit
          Case Me.IDFieldName
            If CStr(d.Value) = "0" Then
            End If
          Case Else

            'set value to new value
            Dim value As Object = Me.FieldByName(d.Key.ToString)
            Dim strChanged As String = value.ToString
            strChanged = strChanged.Replace("&", "&amp;")
            strChanged = strChanged.Replace("<", "&lt;")
            strChanged = strChanged.Replace(">", "&gt;")

            s.Append("<" & CStr(d.Key) & ">")
            If d.Key.ToString.Contains("Password") Then
              Dim encoder As New System.Text.ASCIIEncoding
              s.Append(StringUtils.XmlEncode(Convert.ToBase64String(encoder.GetBytes(strChanged))))
            ElseIf TypeOf value Is String Then
              s.Append(StringUtils.XmlEncode(value.ToString))
            Else
              s.Append(strChanged)
            End If
            s.Append("</" & CStr(d.Key) & ">")
        End Select
      Next
      If s.Length > 0 Then
        Return s.ToString
      Else
        Return String.Empty
      End If
    Else
      Return String.Empty
    End If
  End Function

  ''' <summary>
  ''' Same shape as SerializeNewChanges, but the text comes from the recorded original values;
  ''' whether XmlEncode applies is decided by the type of the current value, and other values are
  ''' written without escaping.
  ''' </summary>
  Public Function SerializeOldChanges() As String
    'constructs the Audit record for changes in a standardized XML format

    If Not _FieldChangeCollection Is Nothing Then
      Dim s As New Text.StringBuilder(_FieldChangeCollection.Count * 80)
      For Each d As DictionaryEntry In _FieldChangeCollection
        Select Case CStr(d.Key)
          Case "CreateByUserID", "CreateDate", "ModifyByUserID"
          ' type of modification that we do not want to add to the audit
          Case Me.IDFieldName
            If CStr(d.Value) = "0" Then
            End If
          Case Else

            'set value to old value
            Dim oriVal As Object = Me.FieldByName(d.Key.ToString)
            Dim strChanged As String = StringUtils.GetString(_FieldChangeCollection.Item(d.Key.ToString), "")

            s.Append("<" & CStr(d.Key) & ">")
            ' As in SerializeNewChanges, any key containing Password is Base64-encoded.
            If d.Key.ToString.Contains("Password") Then
              Dim encoder As New System.Text.ASCIIEncoding
              s.Append(StringUtils.XmlEncode(Convert.ToBase64String(encoder.GetBytes(strChanged))))
            ElseIf TypeOf oriVal Is String Then
              s.Append(StringUtils.XmlEncode(strChanged))
            Else
              s.Append(strChanged)
            End If
            s.Append("</" & CStr(d.Key) & ">")
        End Select
      Next
      If s.Length > 0 Then
        Return s.ToString
      Else
        Return String.Empty
      End If
    Else
      Return String.Empty
    End If
  End Function

  ''' <summary>
  ''' Overridable entry point; the base returns the new-value XML.
  ''' </summary>
  Public Overridable Function SerializeChanges() As String
    'constructs the Audit record for changes in a standardized XML format
    Return SerializeNewChanges()
  End Function

  ''' <summary>
  ''' Serializes every DBColumn value as &lt;Column&gt;value&lt;/Column&gt; with &amp;, &lt; and
  ''' &gt; escaped and no root element; Nothing and DBNull give empty elements. The audit uses this
  ''' full-row form for deleted items.
  ''' </summary>
  Public Function SerializeData() As String
    ' Constructs an XML Document from the properties of this object
    Dim oProperties As ArrayList = Me.DBColumnProperties
    Dim s As New StringBuilder(oProperties.Count * 90)

    For Each pd As PropertyDescriptor In oProperties
      Dim colName As String = pd.Name
      Dim value As String = StringUtils.GetString(Me.FieldByName(colName), "")
      value = value.Replace("&", "&amp;")
      value = value.Replace("<", "&lt;")
      value = value.Replace(">", "&gt;")

      s.Append("<" & colName & ">")
      s.Append(value)
      s.Append("</" & colName & ">")

    Next

    If s.Length > 0 Then
      Return s.ToString
    Else
      Return String.Empty
    End If
  End Function

#End Region

#Region "Field Attributes"

  ''' <summary>
  ''' Finds the property by name ignoring case and returns its DBColumn attribute, which is Nothing
  ''' for a property without one; an unknown name throws.
  ''' </summary>
  Public Function FieldAttributes(ByVal pFieldName As String) As FENRIZA.SharedRemoting.Attributes.DBColumn
    ' Get a collection of all public properties of Me class
    Dim poProperties As PropertyDescriptorCollection = TypeDescriptor.GetProperties(Me)
    Dim ptProperty As PropertyDescriptor = Nothing

    ptProperty = poProperties.Find(pFieldName, True)
    If ptProperty Is Nothing Then
      Throw New ApplicationException("Cannot Get Attributes for Field " & pFieldName & " as it does not exist in " & Me.GetType.Name & " for table " & Me.GetTableName)
    Else
      Return CType(ptProperty.Attributes(GetType(FENRIZA.SharedRemoting.Attributes.DBColumn)), FENRIZA.SharedRemoting.Attributes.DBColumn)
    End If
  End Function

  ''' <summary>
  ''' The getter uses a cached fast getter for the runtime type and returns Nothing when no property
  ''' of that name resolves; the setter delegates to ElvaRo.Shared.FieldByName. Most of this class
  ''' reads and writes field values only through here.
  ''' </summary>
  Public Property FieldByName(ByVal pFieldName As String) As Object
    Get
      Dim getter As FastPropertyGetHandler = ElvaRo.Shared.GetPropertyGetterByTypeAndName(Me.GetType, pFieldName)
      If Not getter Is Nothing Then
        Return getter.Invoke(Me)
      Else
        Return Nothing
      End If
    End Get
    Set(ByVal value As Object)
      ElvaRo.Shared.FieldByName(Me, pFieldName) = value
    End Set
  End Property

  ''' <summary>
  ''' Case-sensitive check for a public property of the runtime type.
  ''' </summary>
  Public Function FieldExists(ByVal psFieldName As String) As Boolean Implements IPTGBaseClassItem.FieldExists
    Return Not Me.GetType.GetProperty(psFieldName) Is Nothing
  End Function

  ''' <summary>
  ''' Records the old value through SetItemChanged first, then writes the new value into the backing
  ''' field _&lt;name&gt; on this type or, failing that, its base type. A value of the field's exact
  ''' type is stored as is; otherwise an enum old value converts the new one with Convert.ToInt32
  ''' and a Boolean old value with CBool. A new value of Nothing leaves the field unchanged though
  ''' the change is recorded. PropertyChanged follows unless dirty tracking is suppressed.
  ''' </summary>
  Protected Overridable Sub ValueChanged(ByVal psFieldName As String, ByVal oOldValue As Object, ByVal oNewValue As Object)
    SetItemChanged(psFieldName, oOldValue)

    'If this field is an enum or a boolean then convert the new value
    'before setting the underlying backing field.
    Dim poBackingField As System.Reflection.FieldInfo = Me.GetType.GetField("_" & psFieldName, BindingFlags.Instance Or BindingFlags.NonPublic)
    ' A base class's private backing field (cBaseCourtType's) is found on that base class.
    If poBackingField Is Nothing Then poBackingField = DynamicCalls.FindField(Me.GetType.BaseType, "_" & psFieldName)
    Dim setter As FastFieldSetHandler = ElvaRo.Shared.GetFieldSetterByTypeAndName(Me.GetType, "_" & psFieldName)
    If Not oNewValue Is Nothing Then
      If oNewValue.GetType Is poBackingField.FieldType Then
        setter.Invoke(Me, oNewValue)
      ElseIf TypeOf oOldValue Is [Enum] Then
        setter.Invoke(Me, Convert.ToInt32(oNewValue))
      ElseIf TypeOf oOldValue Is Boolean Then
        setter.Invoke(Me, CBool(oNewValue))
      Else
        setter.Invoke(Me, oNewValue)
      End If
    End If

    If Not _bSuppressDirty Then
      RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(psFieldName))
    End If

  End Sub

#End Region

#Region "Copy Values From Object"

#Region "Add To Fields Collection"

  ''' <summary>
  ''' Adds one entry per DBColumn named &lt;table&gt;_&lt;column&gt;, such as tblCase_CaseNumber,
  ''' holding the value as text (empty for Nothing or DBNull), and returns how many were added. A
  ''' Nothing collection throws ArgumentNullException.
  ''' </summary>
  Public Overridable Function AddToFieldsCollection(ByVal pFieldsCol As FieldsCollection) As Integer

    AddToFieldsCollection = 0
    If pFieldsCol Is Nothing Then
      Throw New ArgumentNullException("Fields collection passed to " & Me.GetType.Name & " was Nothing in AddToFieldsCollection")
    End If

    'traverse to all the DBColumns & add to the passed itemCollection with the
    'Prefix tablename & fieldname
    Dim oProperties As ArrayList = Me.DBColumnProperties

    For Each pd As PropertyDescriptor In oProperties
      pFieldsCol.Add(Me.GetTableName & "_" & pd.Name, StringUtils.GetString(pd.GetValue(Me), ""))
      AddToFieldsCollection += 1
    Next
  End Function

  ''' <summary>
  ''' Overridable wrapper with an empty-string default.
  ''' </summary>
  Public Overridable Function GetString(ByVal tResult As Object) As String
    'wraps the code to allow overriding
    Return StringUtils.GetString(tResult, "")
  End Function

  ''' <summary>The value as text, or psDefault when it is Nothing or DBNull.</summary>
  Public Overridable Function GetString(ByVal tResult As Object, ByVal psDefault As String) As String
    Return StringUtils.GetString(tResult, psDefault)
  End Function

#End Region

  ''' <summary>
  ''' Values flow from this item into pcSourceObject, which must be of exactly the same type: every
  ''' DBColumn except the ID field, CreateDate and CreateByUserID is written onto it. With
  ''' dontCopyBlankStrings, string columns whose value here is Nothing or only whitespace are left
  ''' alone on the target. Failures are rethrown wrapped; otherwise returns True.
  ''' </summary>
  Public Function CopyFrom(ByVal pcSourceObject As FENRIZABaseClassItem, Optional ByVal dontCopyBlankStrings As Boolean = False) As Boolean
    Try
      Dim poNewBaseObject As FENRIZABaseClassItem = pcSourceObject
      If Not Me.GetType Is pcSourceObject.GetType Then
        Throw New InvalidCastException("Type Mismatch Attempting Base Class Copy From types " & pcSourceObject.GetType.Name & " to " & Me.GetType.Name)
      End If

      Dim oProperties As ArrayList = Me.DBColumnProperties
      For Each pd As PropertyDescriptor In oProperties

        If pd.Name <> Me.IDFieldName AndAlso pd.Name.ToLower <> "createdate" AndAlso pd.Name.ToLower <> "createbyuserid" Then

          If dontCopyBlankStrings Then
            If pd.PropertyType Is GetType(String) Then
              If Me.FieldByName(pd.Name) IsNot Nothing Then
                If CStr(Me.FieldByName(pd.Name)).Trim <> String.Empty Then
                  poNewBaseObject.FieldByName(pd.Name) = Me.FieldByName(pd.Name)
                End If
              End If
            Else
              poNewBaseObject.FieldByName(pd.Name) = Me.FieldByName(pd.Name)
            End If
          Else
            poNewBaseObject.FieldByName(pd.Name) = Me.FieldByName(pd.Name)
          End If
        End If

      Next
      Return True

    Catch oex As Exception
      Throw New ApplicationException("Error in" & GetObjectName(Me) & " trying to copy from " & GetObjectName(pcSourceObject) & ": " + oex.Message, oex)
    End Try

  End Function

  ''' <summary>
  ''' Marked obsolete as an error, so any call fails to compile.
  ''' </summary>
  <Obsolete("Use CopyTo or CopyFrom Instead", True)> _
  Public Function SetFieldsEqual(ByRef pcBaseItem As FENRIZABaseClassItem) As Boolean
  End Function

#End Region

#Region "Raise Collection Events"
  ''' <summary>
  ''' Method to explicitly pass a childadded event from the base class to its child objects
  ''' </summary>
  ''' <param name="sender">Sender</param>
  ''' <param name="e">Args passed with event</param>
  Public Overridable Sub HandleChildAdded(ByVal sender As Object, ByVal e As ItemAddedEventArgs)
    ' Re-raises the collection's event as this item's ChildAdded, keeping the original sender so
    ' listeners see which item was added.
    RaiseEvent ChildAdded(sender, e)
  End Sub

  ''' <summary>
  ''' Method to explicitly pass a childremoved event from the base class to its child objects
  ''' </summary>
  ''' <param name="sender">Send</param>
  ''' <param name="e">Args passed with event</param>
  Public Overridable Sub HandleChildRemoved(ByVal sender As Object, ByVal e As ItemRemovedEventArgs)
    RaiseEvent ChildRemoved(sender, e)
  End Sub

  ''' <summary>
  ''' Method to explicitly pass a childchanged event from the base class to its child objects
  ''' </summary>
  ''' <param name="sender">Send</param>
  ''' <param name="e">Args passed with event</param>
  Public Overridable Sub HandleChildChanged(ByVal sender As Object, ByVal e As BaseItemChangedEventArgs)
    RaiseEvent ChildChanged(sender, e)
  End Sub

  Public Overridable Sub HandleNewChildSaved(ByVal sender As Object, ByVal e As ItemAddedEventArgs)
    RaiseEvent NewChildSaved(sender, e)
  End Sub
#End Region

#Region "Init Child Class"

  ''' <summary>
  ''' Initialize the subclass for child creation
  ''' </summary>
  ''' <param name="pCollection"></param>
  Protected Overridable Sub InitChildClass(ByVal pCollection As IPTGBaseClassCollection)
    ' Wires the collection's events to this item and forces child-table handling on.
    Me.AddChildEventHandlers(pCollection)
  End Sub

#End Region

#Region "Copy/Clone to target new or initialized object"

  ''' <summary>
  ''' Copies DBColumn values from this item onto pDestination, which must be exactly the same type,
  ''' and returns pDestination. The ID field, CreateDate and CreateByUserID are always excluded
  ''' besides the given names; exclusion names match with exact case. A failure on any field is
  ''' rethrown naming that field.
  ''' </summary>
  Public Function CopyTo(ByVal pDestination As FENRIZABaseClassItem, ByVal ParamArray paryExclusionFieldNames() As String) As FENRIZABaseClassItem
    If Not Me.GetType Is pDestination.GetType Then
      Throw New InvalidCastException("Type Mismatch Attempting Base Class Copy To Item from types " & Me.GetType.Name & " to " & pDestination.GetType.Name)
    End If

    Dim propertyCollection() As Object = Me.DBColumnProperties.ToArray()

    Dim allMeMetadataProperties As List(Of PropertyDescriptor) = propertyCollection.Select(Function(x) TryCast(x, PropertyDescriptor)).ToList

    Dim exclusionFieldNames As New List(Of String)
    If paryExclusionFieldNames IsNot Nothing Then
      For Each fieldname As String In paryExclusionFieldNames
        If exclusionFieldNames.Contains(fieldname) = False Then
          exclusionFieldNames.Add(fieldname)
        End If
      Next
    End If
    If exclusionFieldNames.Contains(Me.IDFieldName) = False Then
      exclusionFieldNames.Add(Me.IDFieldName)
    End If
    If exclusionFieldNames.Contains("CreateDate") = False Then
      exclusionFieldNames.Add("CreateDate")
    End If
    If exclusionFieldNames.Contains("CreateByUserID") = False Then
      exclusionFieldNames.Add("CreateByUserID")
    End If
    For Each pd As PropertyDescriptor In allMeMetadataProperties
      If exclusionFieldNames.Contains(pd.Name) = False Then
        Try
          pDestination.FieldByName(pd.Name) = Me.FieldByName(pd.Name)
        Catch ex As Exception
          Throw New ApplicationException("Error Copying field " & pd.Name & " from types " & Me.GetType.Name & " to " & pDestination.GetType.Name & ":" & ex.Message, ex)
        End Try
      End If
    Next

    'Do not copy the sequence number when copying a CaseDocket
    If Me.GetType.FullName = "FENRIZA.Court.Business.cCaseDocket" Then
      ' For the case docket type, DocketText is copied even if it was excluded, and the
      ' destination's sequence number is set to 0.
      pDestination.FieldByName("DocketText") = Me.FieldByName("DocketText")
      pDestination.FieldByName("CCISSequenceNumber") = 0
    End If

    exclusionFieldNames.Clear()
    exclusionFieldNames = Nothing

    Return pDestination
  End Function

#End Region

  ''' <summary>
  ''' Detaches this item's seven handlers from the collection; removing a handler that was never
  ''' added has no effect, so this also works on a collection that was never wired.
  ''' </summary>
  Public Sub RemoveChildEventHandlers(ByVal pCollection As IPTGBaseClassCollection)
    If pCollection IsNot Nothing Then
      RemoveHandler pCollection.ItemAdded, AddressOf Me.HandleChildAdded
      RemoveHandler pCollection.ItemRemoved, AddressOf Me.HandleChildRemoved
      RemoveHandler pCollection.BaseItemChanged, AddressOf Me.HandleChildChanged
      RemoveHandler pCollection.ChildAdded, AddressOf Me.HandleChildAdded
      RemoveHandler pCollection.ChildRemoved, AddressOf Me.HandleChildRemoved
      RemoveHandler pCollection.ChildChanged, AddressOf Me.HandleChildChanged
      RemoveHandler pCollection.NewChildSaved, AddressOf Me.HandleNewChildSaved
    End If
  End Sub

  ''' <summary>
  ''' Removing first means calling this twice on one collection still leaves one subscription per
  ''' event, so events are not re-raised twice.
  ''' </summary>
  Public Sub AddChildEventHandlers(ByVal pCollection As IPTGBaseClassCollection)
    _HasChildTable = True

    If pCollection IsNot Nothing Then
      ' Add listeners for collection events
      Me.RemoveChildEventHandlers(pCollection)

      AddHandler pCollection.ItemAdded, AddressOf Me.HandleChildAdded
      AddHandler pCollection.ItemRemoved, AddressOf Me.HandleChildRemoved
      AddHandler pCollection.BaseItemChanged, AddressOf Me.HandleChildChanged
      AddHandler pCollection.ChildAdded, AddressOf Me.HandleChildAdded
      AddHandler pCollection.ChildRemoved, AddressOf Me.HandleChildRemoved
      AddHandler pCollection.ChildChanged, AddressOf Me.HandleChildChanged
      AddHandler pCollection.NewChildSaved, AddressOf Me.HandleNewChildSaved
    End If
  End Sub

  ''' <summary>
  ''' Lets outside code raise this item's PropertyChanged with any sender.
  ''' </summary>
  Public Sub RaiseThePropertyChangedEvent(ByVal Sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)
    RaiseEvent PropertyChanged(Sender, e)
  End Sub

  ''' <summary>
  ''' Replaces the database reference and, when pGlobal is not Nothing, also writes it into a
  ''' non-public _GlobalClass field if one is found on the runtime type.
  ''' </summary>
  Public Sub SetDBAndGlobal(ByVal pDB As FENRIZADataBase, ByVal pGlobal As Object)
    _DB_ = pDB

    If Not pGlobal Is Nothing Then
      If Not Me.GetType.GetField("_GlobalClass", BindingFlags.Instance Or BindingFlags.NonPublic) Is Nothing Then
        ElvaRo.Shared.GetFieldSetterByTypeAndName(Me.GetType, "_GlobalClass").Invoke(Me, pGlobal)
      End If
    End If
  End Sub

  ''' <summary>
  ''' Forwards to the given item's own SetDBAndGlobal; this item is not changed.
  ''' </summary>
  Public Sub SetDBAndGlobal(ByVal item As FENRIZABaseClassItem, ByVal pDB As FENRIZADataBase, ByVal pGlobal As Object)
    item.SetDBAndGlobal(pDB, pGlobal)
  End Sub

  ''' <summary>
  ''' Used for long running repetitive tasks and complex functions
  ''' </summary>
  ''' <param name="psName">Name to show on UI</param>
  ''' <param name="piProgress">Current progress number</param>
  ''' <param name="piProgressMax">Total progress number</param>
  ''' <param name="psMessage">Message to show on UI (shown under bar)</param>
  ''' <param name="poTag">Object to pass to the UI</param>
  Public Sub SetPercentDone(ByVal psName As String, ByVal piProgress As Integer, ByVal piProgressMax As Integer, ByVal psMessage As String, ByVal poTag As Object)
    Dim e As New PercentDoneNotificationEventArgs(psName, piProgress, piProgressMax, psMessage, poTag)
    RaiseEvent PercentDoneNotification(Me, e)
  End Sub

  ''' <summary>
  ''' Used for long running repetitive tasks and complex functions
  ''' </summary>
  ''' <param name="psName">Name to show on UI</param>
  ''' <param name="piProgress">Current progress number</param>
  ''' <param name="piProgressMax">Total progress number</param>
  ''' <param name="psMessage">Message to show on UI (shown under bar)</param>
  Public Sub SetPercentDone(ByVal psName As String, ByVal piProgress As Integer, ByVal piProgressMax As Integer, ByVal psMessage As String)
    Me.SetPercentDone(psName, piProgress, piProgressMax, psMessage, Nothing)
  End Sub

  ''' <summary>
  ''' Used for long running repetitive tasks and complex functions
  ''' </summary>
  ''' <param name="psName">Name to show on UI</param>
  ''' <param name="piProgress">Current progress number</param>
  ''' <param name="piProgressMax">Total progress number</param>
  Public Sub SetPercentDone(ByVal psName As String, ByVal piProgress As Integer, ByVal piProgressMax As Integer)
    Me.SetPercentDone(psName, piProgress, piProgressMax, String.Empty, Nothing)
  End Sub

  ''' <summary>
  ''' Used for long running repetitive tasks and complex functions
  ''' </summary>
  ''' <param name="psName">Name to show on UI</param>
  ''' <param name="pdblPercent">Percentage of the process that has completed</param>
  Public Sub SetPercentDone(ByVal psName As String, ByVal pdblPercent As Double)
    ' Example: 0.456 gives CInt(45.6) = 46 of 100; values above 1 are capped at 100 and negative
    ' values are not clamped. CInt rounds halves to even, so 0.125 gives 12.
    Dim iProgress As Integer = CInt(pdblPercent * 100)
    If iProgress > 100 Then iProgress = 100
    Me.SetPercentDone(psName, iProgress, 100, String.Empty, Nothing)
  End Sub

#Region "Nullable Mode"

  Public ReadOnly Property IsNullibleMode() As Boolean
    Get
      Return _InNullableMode
    End Get
  End Property

  ''' <summary>
  ''' Puts the item into nullable mode: every DBColumn is flagged null and reset to FilterDBNull's
  ''' value for Nothing, then PropertyChanged is hooked so any field that raises it loses its null
  ''' flag. The handler is attached after the loop, so the resets themselves keep their flags. Save
  ''' throws for items in this mode.
  ''' </summary>
  Public Sub InitAsNullible()
    _InNullableMode = True
    _NullFields = New Collections.Specialized.HybridDictionary
    Dim oCols As ArrayList = Me.DBColumnProperties()

    For Each pd As PropertyDescriptor In oCols
      Me._NullFields(pd.Name) = True
      Me.FieldByName(pd.Name) = ElvaRo.Shared.FilterDBNull(pd.PropertyType, Nothing)
    Next
    AddHandler Me.PropertyChanged, AddressOf Me.NullFieldChangedHandler

  End Sub

  ''' <summary>
  ''' Only allowed in nullable mode; a name that was never flagged counts as not null.
  ''' </summary>
  Public Function IsFieldNull(ByVal psFieldName As String) As Boolean
    If Not IsNullibleMode Then
      Throw New ApplicationException("Cannot call IsFieldNull on an object not in IsNullibleMode! For " & Me.GetType.Name)
    End If
    Return Me._NullFields.Contains(psFieldName) AndAlso CBool(Me._NullFields(psFieldName))
  End Function

  Public Sub SetFieldToNull(ByVal psFieldName As String)
    Me.FieldByName(psFieldName) = ElvaRo.Shared.FilterDBNull(Me.FieldByName(psFieldName).GetType, Nothing)
    ' The flag is set after the write, so even if the write raises PropertyChanged and the handler
    ' clears the flag, the field ends up flagged null; outside nullable mode only the value is
    ' reset.
    If Me.IsNullibleMode Then Me._NullFields(psFieldName) = True
  End Sub

  ''' <summary>
  ''' Any PropertyChanged raised on this item clears the flag for that property name, adding an
  ''' entry if it was absent.
  ''' </summary>
  Protected Sub NullFieldChangedHandler(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs)
    Me._NullFields(e.PropertyName) = False
  End Sub

  ''' <summary>
  ''' Returns the DBColumn names whose null flag equals pbNull: True lists the null fields, False
  ''' the rest.
  ''' </summary>
  Public Function GetListOfNullOrNotNullFields(ByVal pbNull As Boolean) As ArrayList
    If Not IsNullibleMode Then
      Throw New ApplicationException("Cannot GetListOfNullFields on an object not in IsNullibleMode! For " & Me.GetType.Name)
    End If

    Dim retList As New ArrayList
    Dim pds As ArrayList = Me.DBColumnProperties
    For Each pd As PropertyDescriptor In pds
      If (Me.IsFieldNull(pd.Name) = pbNull) Then
        retList.Add(pd.Name)
      End If
    Next

    Return retList

  End Function

  ''' <summary>
  ''' Builds a common-value template from a list: the first item is copied into this one and every
  ''' field is flagged not null; for each later item, every still-not-null field whose text differs
  ''' from this item's is nulled. Returns how many fields were nulled. Example: City values A, A, B
  ''' null City on the third item and return 1. Items must be FENRIZABaseClassItem of this exact
  ''' type.
  ''' </summary>
  Public Function SetNullibleByDistinct(ByVal pInCollection As System.Collections.IList) As Integer

    If Not IsNullibleMode Then
      Throw New ApplicationException("Cannot SetNullibleByDistinct on an object not in IsNullibleMode! For " & Me.GetType.Name)
    End If
    Dim iCount As Integer = 0
    Dim iRetCount As Integer = 0
    Dim pds As ArrayList = Me.DBColumnProperties()

    For Each oBase As FENRIZABaseClassItem In pInCollection
      If iCount = 0 Then
        oBase.CopyTo(Me)
        For Each pd As PropertyDescriptor In pds
          Me._NullFields(pd.Name) = False
        Next
      Else
        For Each pd As PropertyDescriptor In pds
          If Not CBool(Me._NullFields(pd.Name)) AndAlso _
             StringUtils.GetString(oBase.FieldByName(pd.Name), "") <> StringUtils.GetString(Me.FieldByName(pd.Name), "") Then
            Me.SetFieldToNull(pd.Name)
            iRetCount += 1
          End If
        Next
      End If
      iCount += 1
    Next
    Return iRetCount

  End Function

#End Region

#Region "Auto Docket"

  ''' <summary>
  ''' Created on first read, so callers always get a list they can add to.
  ''' </summary>
  Public Overridable Property AutoDocketCaseIDs() As List(Of Integer) Implements IPTGAutoDocketItem.AutoDocketCaseIDs
    Get
      If _AutoDocketCaseIDs Is Nothing Then _AutoDocketCaseIDs = New List(Of Integer)
      Return _AutoDocketCaseIDs
    End Get
    Set(ByVal Value As List(Of Integer))
      _AutoDocketCaseIDs = Value
    End Set
  End Property

  ''' <summary>
  ''' Base reports False; derived types may override.
  ''' </summary>
  Public Overridable ReadOnly Property MultiCaseAutoDocket() As Boolean Implements IPTGAutoDocketItem.MultiCaseAutoDocket
    Get
      Return False
    End Get
  End Property

#End Region

#Region "Run Parser"

  ''' <summary>
  ''' Runs the text through a fresh parser owned by this item and returns its result; the evaluation
  ''' status output is discarded.
  ''' </summary>
  Public Function ParseString(ByVal stringtoparse As String) As String
    ' Parses text using this object as the owner of the parser.

    Dim parser As ElvaRo.FENRIZAParser = New ElvaRo.FENRIZAParser(True, False)
    parser.OwnerObject = Me
    parser.Text = stringtoparse
    Dim oEvalStatus As Boolean = False
    Return parser.Run(oEvalStatus, True)

  End Function
#End Region

#Region "New Validation"

  ''' <summary>
  ''' Checks this item against conditions from tblFieldDefault for its table, or from pDS when given
  ''' (first table: field name, then condition), optionally limited to a comma-separated,
  ''' case-insensitive field list. Each condition text is split into lines and every line evaluated;
  ''' failing lines add a cValidationField. With cascade, child collections already created are
  ''' validated first into ChildValidations. Any exception ends validation silently, returning what
  ''' was gathered.
  ''' </summary>
  Public Overridable Function Validate(Optional ByVal parser As ElvaRo.FENRIZAParser = Nothing, Optional ByVal fieldnames As String = "", Optional ByVal cascade As Boolean = False, Optional pDS As DataSet = Nothing) As cValidation
    Dim answer As New cValidation
    answer.FieldTableName = Me.GetTableName
    answer.ID = Me.ID

    Dim lbIDS As Boolean = False
    Dim lDS As DataSet = pDS
    Try

      If cascade Then
        ValidateChildren(answer, If(parser IsNot Nothing, parser, Me.ValidationParser), fieldnames, cascade)
      End If

      ' Example: " Name,City " becomes name and city; an empty string means all fields.
      Dim vArray() As String = fieldnames.Trim.ToLower.Split(",".ToCharArray, StringSplitOptions.RemoveEmptyEntries)
      Dim bAllFields As Boolean = (vArray.Length = 0)

      If lDS Is Nothing Then
        lDS = New DataSet
        lbIDS = True

        'Throw away the connection when its not needed.
        Using ld As New SqlConnection(Me._DB.GetConnectionStringFull)
          ' A separate SqlConnection is opened from the full connection string just for this query
          ' and closed when the Using block ends.
          ld.Open()
          Dim ActiveSQL As String = "SELECT FieldName,ValidationConditions from tblFieldDefault (nolock)  WHERE FieldTableName = @FieldTableName"

          Using cmd As New SqlCommand(ActiveSQL, ld)
            Using da As New SqlDataAdapter(cmd)
              cmd.CommandType = CommandType.Text
              cmd.Parameters.AddWithValue("@FieldTableName", Me.GetTableName)
              da.Fill(lDS)
            End Using
          End Using

          ld.Close()
        End Using

      End If
      Dim sField As String = String.Empty
      Dim sCond As String = String.Empty
      Dim lResults As cValidationField = Nothing
      'Filter the rows here.
      If lDS.Tables.Count > 0 Then
        For Pos As Integer = 0 To lDS.Tables(0).Rows.Count - 1

          sField = CStrFromObj(lDS.Tables(0).Rows(Pos).Item(0))
          'if fieldname of item in list of specific items (if any) then continue, or if all fields asked for.
          If (bAllFields OrElse vArray.Contains(sField.Trim.ToLower)) Then
            sCond = CStrFromObj(lDS.Tables(0).Rows(Pos).Item(1))
            If sCond.Trim.Length > 0 Then
              ' CR and LF each act as separators and empty pieces are dropped, so CRLF and bare LF
              ' line endings both work.
              Dim carriageArray() As String = sCond.Split(Environment.NewLine.ToCharArray, StringSplitOptions.RemoveEmptyEntries)

              For CArPos As Integer = 0 To carriageArray.Count - 1
                lResults = EvaluateValidation(sField, carriageArray(CArPos), If(parser Is Nothing, Me.ValidationParser, parser))
                If Not lResults Is Nothing Then
                  answer.Validations.Add(lResults)
                End If
              Next
            End If
          End If
        Next
      End If

    Catch
      'We dont want any validation failures to stop any datalayer object from fetching itself from the cache or DB.
    Finally
      If lbIDS Then
        If Not lDS Is Nothing Then
          lDS.Dispose()
          lDS = Nothing
        End If
      End If

    End Try

    Return answer

  End Function

  ''' <summary>
  ''' Created once per item and reused by Validate; Dispose releases it.
  ''' </summary>
  Public ReadOnly Property ValidationParser() As ElvaRo.FENRIZAParser
    Get
      If Me._validationParser Is Nothing Then
        Me._validationParser = New ElvaRo.FENRIZAParser(True, False)
      End If
      Return Me._validationParser
    End Get
  End Property

  ''' <summary>
  ''' Checks the validation language of a DB field and creates a new cValidationField when validation fails
  ''' </summary>
  ''' <param name="pFieldName">Name of the field being checked</param>
  ''' <param name="parseText">String containing validation language presumed to be in the format "ValidationLevel~|~Type~|~Validation Message~|~Validation Logic" Language is parsed</param>
  ''' <param name="parser">An instance of FENRIZAParser </param>
  ''' <param name="base">True if this is the first call, if True validationField is created from the tokens</param>
  ''' <param name="validationField">Actual instance of cValidationField</param>
  ''' <returns>NOTHING if no validation is needed for this field, else returns validation field (after running logic if needed)</returns>
  ''' <remarks>Recursively calls itself while there is | left in parseText</remarks>
  Private Function EvaluateValidation(ByVal pFieldName As String, ByVal parseText As String, ByVal parser As ElvaRo.FENRIZAParser, Optional ByVal base As Boolean = True, Optional ByRef validationField As cValidationField = Nothing) As cValidationField

    ' A base line must split on ~|~ into exactly four parts (level, type, message, logic) or it is
    ' ignored. The logic is split on |: every piece but the last is a guard evaluated in order,
    ' and a false guard means the check does not apply (Nothing). The last piece is the check:
    ' true passes (Nothing), false returns the field built from the line. Example: with logic
    ' G1|G2|C, C is tested only after G1 and then G2 evaluate true.
    Dim answer As cValidationField = Nothing
    Dim parseit As String = parseText.Trim

    If base Then
      Dim tokens() As String = Split(parseText, "~|~")
      If tokens.Length <> 4 Then
        Array.Resize(tokens, 0)
        tokens = Nothing
        Return Nothing
      End If

      validationField = New cValidationField
      ' Enum.Parse throws for an unknown level name, and Validate's catch then ends the whole
      ' validation.
      validationField.ValidationLevel = CType(System.Enum.Parse(GetType(ValidationLevel), tokens(0)), ValidationLevel)
      validationField.Type = tokens(1)
      validationField.Message = tokens(2)
      validationField.FieldName = pFieldName
      parseit = tokens(3).Trim
    Else
      If parseText.Trim.Length = 0 Then Return Nothing
      parseit = parseText
    End If

    Dim tokenList As List(Of String) = parseit.Split("|".ToCharArray, StringSplitOptions.RemoveEmptyEntries).ToList
    If tokenList.Count > 1 Then
      Dim lCondition As String = tokenList(0)
      tokenList.RemoveAt(0)
      parser.OwnerObject = Me
      ' ParserKey, table and ID joined by an underscore, is passed as LastKey on every evaluation.
      parser.LastKey = Me.ParserKey
      parser.Text = lCondition
      Dim objeval As Object = parser.Eval(False, "", Nothing)
      If Not objeval Is Nothing AndAlso CBoolFromObj(objeval) Then
        answer = EvaluateValidation(pFieldName, String.Join("|", tokenList.ToArray), parser, False, validationField)
      Else
        answer = Nothing
      End If
    Else
      parser.OwnerObject = Me
      parser.LastKey = Me.ParserKey
      parser.Text = parseit
      Dim objeval As Object = parser.Eval(False, "", Nothing)
      If Not objeval Is Nothing AndAlso CBoolFromObj(objeval) Then
        answer = Nothing
      Else
        If Not validationField Is Nothing Then
          answer = validationField
        Else
          answer = New cValidationField(pFieldName)
        End If
      End If
    End If
    Return answer

  End Function

  ''' <summary>
  ''' Validates each already-created child collection with the same parser, field list and cascade
  ''' flag and appends their results.
  ''' </summary>
  Private Sub ValidateChildren(ByVal answer As cValidation, Optional ByVal parser As ElvaRo.FENRIZAParser = Nothing, Optional ByVal fieldnames As String = "", Optional ByVal cascade As Boolean = False)
    Dim oChildCollections As List(Of IPTGBaseClassCollection) = Me.ChildCollections
    For i As Integer = 0 To oChildCollections.Count - 1
      answer.ChildValidations.AddRange(oChildCollections(i).Validate(parser, fieldnames, cascade))
    Next
    oChildCollections.Clear()
    oChildCollections = Nothing
  End Sub

  ''' <summary>
  ''' Example: table tblCase and ID 42 give tblCase_42.
  ''' </summary>
  Public ReadOnly Property ParserKey() As String
    Get
      Return String.Format("{0}_{1}", Me.GetTableName, Me.ID)
    End Get
  End Property
#End Region

  ''' <summary>
  ''' Detaches the auto-docket handler and clears the flag, so the next Save attaches it again
  ''' through CheckForAutoDockethandler, using whatever global object is current then.
  ''' </summary>
  Public Sub RemovedFromParentCollection()
    If _BaseClassSaveBeginDelegate IsNot Nothing Then
      RemoveHandler BaseClassSaveBegin, CType(_BaseClassSaveBeginDelegate, BaseClassSaveBeginEventHandler)
      _BaseClassSaveBeginDelegate = Nothing
    End If
    _AutoDocketHandlerAdded = False
  End Sub

End Class
