' Sets out the contract for a collection of FENRIZABaseClassItem records tied to a table. The
' collection can be loaded by ID, by SQL text or by a command, then saved, reverted and exported
' to tables, CSV or XML, and it exposes field metadata, fast accessors and change recording. Its
' events come in two sets, those about its own items and those from child items, and each event
' has a Handle sub of the same shape so one collection can listen to another.
Imports System.Xml.Serialization
Public Interface IPTGBaseClassCollection
#Region " Accessors "
	Event ItemAdded(ByVal sender As Object, ByVal e As ItemAddedEventArgs)
	Event ItemRemoved(ByVal sender As Object, ByVal e As ItemRemovedEventArgs)
	Event BaseItemChanged(ByVal sender As Object, ByVal e As BaseItemChangedEventArgs)
	'coming from a child
	Event ChildAdded(ByVal sender As Object, ByVal e As ItemAddedEventArgs)
	Event ChildRemoved(ByVal sender As Object, ByVal e As ItemRemovedEventArgs)
	Event ChildChanged(ByVal sender As Object, ByVal e As BaseItemChangedEventArgs)
	Event NewChildSaved(ByVal sender As Object, ByVal e As ItemAddedEventArgs)
	Event PercentDoneNotification(ByVal sender As Object, ByVal e As PercentDoneNotificationEventArgs)

	''' <summary>
	''' Progress is reported either as a step against a maximum, with an optional message and tag
	''' object, or as a ready-made percent in the Double overload, and every overload names the
	''' operation by psName.
	''' </summary>
	Sub SetPercentDone(ByVal psName As String, ByVal piProgress As Integer, ByVal piProgressMax As Integer, ByVal psMessage As String, ByVal poTag As Object)
	Sub SetPercentDone(ByVal psName As String, ByVal piProgress As Integer, ByVal piProgressMax As Integer, ByVal psMessage As String)
	Sub SetPercentDone(ByVal psName As String, ByVal piProgress As Integer, ByVal piProgressMax As Integer)
	Sub SetPercentDone(ByVal psName As String, ByVal pdblPercent As Double)

	Function GetFieldTypeByName(ByVal psFieldName As String) As Type
	Function GetChildCollectionProperties() As ArrayList
	Function DBColumnProperties() As ArrayList
	Function GetFENRIZABaseItemByID(ByVal pID As Integer) As FENRIZABaseClassItem
	Function LoadSingleItem(ByVal pID As Integer) As Integer
	Property LoadOnDemandMode() As Boolean
	Function GetGlobalClass() As Object
	Sub SetDBAndGlobal(ByVal pDB As FENRIZADataBase, ByVal pGlobal As Object)
	''' <summary>
	''' Property getters and field getters share the FastPropertyGetHandler delegate type, field
	''' setters use FastFieldSetHandler, and each is looked up by field name.
	''' </summary>
	Function GetPropertyGetterByName(ByVal psFieldName As String) As FENRIZA.Shared.FastPropertyGetHandler
	Function GetChildForeignKeyProperties() As ArrayList
	Sub Refresh()
	Function GetFieldSetterByName(ByVal psFieldName As String) As FENRIZA.Shared.FastFieldSetHandler
	Function GetFieldGetterByName(ByVal psFieldName As String) As FENRIZA.Shared.FastPropertyGetHandler
	Function Remove(ByVal pID As Integer) As Boolean
	Function RemoveNoEvent(ByVal pID As Integer) As Boolean
	Sub Add(ByVal pItem As Object)
	Function Contains(ByVal pId As Integer) As Boolean
	''' <summary>
	''' Load has three overloads: no argument, a DbCommand or raw SQL text, and each returns an
	''' Integer.
	''' </summary>
	Function Load() As Integer
	ReadOnly Property InnerList() As IList
	Sub Dispose()
	ReadOnly Property IsDisposed As Boolean
	Function Load(ByVal pCmd As System.Data.Common.DbCommand) As Integer
	Function Load(ByVal psSQL As String) As Integer
	Sub Clear()
	Function ToTable(IncludeAllProperties As Boolean) As DataTable
	Function ToArrayList() As System.Collections.ArrayList
	Function ToCSV(ByVal pbFirstRowContainsColumnNames As Boolean) As String
	Function ToXMLString() As String
	Property ParentItem As FENRIZABaseClassItem
	Sub DeleteAllItemsInCollection(ByVal pbSave As Boolean)
	Function Save() As Integer
	''' <summary>
	''' Save mirrors the two Save overloads of IPTGBaseClassItem, one of which takes an explicit
	''' date.
	''' </summary>
	Function Save(pSaveDate As Date) As Integer
	Function Revert() As Integer
	Property IsDirty() As Boolean
	Function GetDataTable(pbIncludeAllProperties As Boolean) As DataTable
	Function GetDataTableWithSpecificFields(columnsToInclude As List(Of String)) As DataTable
	Function Count() As Integer
	Function GetDataSet() As DataSet
	Function GetDataTable() As DataTable
	Function GetCSVListofDBFields() As String
	Function GetCSVListofDBFields(ByVal psAliasPrefix As String) As String
	Function GetDistinctByField(ByVal pFieldname As String, Optional pAdditionalSelect As String = "") As String()
	ReadOnly Property GetTableName() As String
	Function FieldAttributes(ByVal pFieldName As String) As Attributes.DBColumn
	Function Sort(ByVal psSortString As String) As String
	Function GetActiveSortString() As String
	''' <summary>
	''' The optional flags here and in CreateNewSingleItem have defaults, so
	''' GenerateInsertStatements() means bIncludeIDField is False and CreateNewSingleItem() means
	''' pbAddToCollection is True.
	''' </summary>
	Function GenerateInsertStatements(Optional ByVal bIncludeIDField As Boolean = False) As String
	ReadOnly Property FENRIZAClassInstanceID As String
	Function GetSingleItemType() As Type
	Function GetIDsForSQL() As String
	Function CreateNewSingleItem(Optional ByVal pbAddToCollection As Boolean = True) As Object
	Function GetItemByFieldValue(ByVal psFieldName As String, ByVal poValue As Object, ByVal pFilter As FENRIZAFilterValue) As FENRIZABaseClassItem
	Function GetItemByFieldValue(ByVal psFieldName As String, ByVal poValue As Object) As FENRIZABaseClassItem

	Property CollectionChanged() As Boolean
	Sub SetAllBaseObjectsReadOnly(pbReadonly As Boolean)
	ReadOnly Property IDFieldName() As String
	Property SilentChildAddUpdateEvents() As Boolean
	Sub AddItemNoEvents(pItem As IPTGBaseClassItem)
	Function ToIPTGBaseCollection() As IPTGBaseClassCollection
	''' <summary>
	''' Every Validate parameter is optional, so Validate() with no arguments is a legal call, and
	''' results come back as a List(Of cValidation).
	''' </summary>
	Function Validate(Optional parser As ElvaRo.FENRIZAParser = Nothing, Optional fieldnames As String = "", Optional cascade As Boolean = False) As List(Of cValidation)

	''' <summary>
	''' Each Handle sub has the exact delegate signature of its like-named event above, so
	''' AddHandler can attach one collection's handlers to another collection's events.
	''' </summary>
	Sub HandleItemAdded(ByVal sender As Object, ByVal e As ItemAddedEventArgs)
	Sub HandleItemRemoved(ByVal sender As Object, ByVal e As ItemRemovedEventArgs)
	Sub HandleBaseItemChanged(ByVal sender As Object, ByVal e As BaseItemChangedEventArgs)
	Sub HandleChildAdded(ByVal sender As Object, ByVal e As ItemAddedEventArgs)
	Sub HandleChildChanged(ByVal sender As Object, ByVal e As BaseItemChangedEventArgs)
	Sub HandleChildRemoved(ByVal sender As Object, ByVal e As ItemRemovedEventArgs)
	Sub HandleNewChildSaved(ByVal sender As Object, ByVal e As ItemAddedEventArgs)

#End Region

#Region " Recording "
	''' <summary>
	''' This recording trio is the same one declared on IPTGBaseClassItem, and DeletedITems is a
	''' settable list of FENRIZABaseClassItem.
	''' </summary>
	Sub UndoRecordings()
	Sub StartRecording()
	Sub FinalizeRecording()
	Property DeletedITems As List(Of FENRIZABaseClassItem)
#End Region

End Interface
