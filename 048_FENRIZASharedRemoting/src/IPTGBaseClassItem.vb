' Sets out the contract for a single database-backed record that can load, save, revert and clear
' itself and its children, knows its parent collection, table and fields, and can record changes
' and undo them.
Imports System.ComponentModel
Imports System.Xml.Serialization
Public Interface IPTGBaseClassItem
	Property ChildrenDirty() As Boolean
	Property ID() As Integer
	Property SuppressDirty() As Boolean
	Function LoadChildren() As Integer
	Function LoadChildren(ByVal pProperties As ArrayList) As Integer
	Function Revert() As Integer
	''' <summary>
	''' Revert can cover the whole item or only one named field, and foreign keys and children each
	''' have their own revert calls.
	''' </summary>
	Function Revert(ByVal fieldName As String) As Integer
	Function RevertForeignKeys() As Integer
	Function RevertChildren() As Integer
	Function RevertChildren(ByVal pProperties As ArrayList) As Integer

	Function GetGlobalClass() As Object
	Function Save() As Integer
	Function Save(pSaveDate As Date) As Integer
	Function SaveChildren(pSaveDate As Date) As Integer
	Function SaveChildren(pSaveDate As Date, ByRef pProperties As ArrayList) As Integer
	<XmlIgnore()>
	Property ParentCollection() As IPTGBaseClassCollection
	Sub Clear()
	Property IsDeleted() As Boolean
	Function GetCSVListofDBFields() As String
	ReadOnly Property GetTableName() As String
	Function FieldExists(ByVal psFieldName As String) As Boolean
	<Description("Turns on/off autodocketing (If supported), which is an Event in the Owner Datalayers global object called HandleSave")>
	Property EnableAutoDocket() As Boolean
	Function ToBaseItem() As FENRIZABaseClassItem
#Region " Recording Methods "
	Sub UndoRecordings()
	Sub StartRecording()
	Sub FinalizeRecording()
#End Region

End Interface
