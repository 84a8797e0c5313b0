Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Collection of cWorkQueueType objects for the tblWorkQueueType Table.
''' </summary>
<Serializable, _
 Description("Collection of cWorkQueueType objects for tblWorkQueueType Table"), _
 FENRIZATableInfo("tblWorkQueueType", "tblWorkQueueType", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cWorkQueueType", CollectionClassName:="cWorkQueueTypes", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)>
Public MustInherit Class cBaseWorkQueueTypes
	Inherits FENRIZABaseClassCollection(Of cWorkQueueType)

	''' <summary>
	''' Holds a cGlobal only when the constructor received one other than the shared instance.
	''' GlobalClass falls back to GlobalsShared while this stays Nothing.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing

#Region "Constructors and Disposers"

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' The shared global is not stored, so Nothing and GlobalsShared both leave GlobalClass
		' returning GlobalsShared.
		If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then
			_GlobalClass = pGlobal
		End If
		' _DB_ is assigned only for a database other than the shared one.
		If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then
			_DB_ = pDB
		End If
		Init()
	End Sub

	Public Sub New()
		Init()
	End Sub

#End Region

#Region "Properties"

	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If Not _GlobalClass Is Nothing Then Return _GlobalClass
			Return GlobalsShared
		End Get
	End Property

#End Region

#Region "Load By Index Functions"

	<Description("Load a collection based on the WorkQueueTypeID column"), _
	 Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByWorkQueueTypeID(ByVal pWorkQueueTypeID As Integer) As Integer
		' The column list and table name come from the collection itself, and only the key is
		' bound as a parameter.
		Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields() & " " & _
													 "FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
													 "WHERE WorkQueueTypeID = @WorkQueueTypeID"
		Dim dbCommand As DbCommand = _DB.GetCommand(strSQL)
		dbCommand.Parameters.Add(_DB.Param("@WorkQueueTypeID", pWorkQueueTypeID))
		' The function returns whatever Load returns.
		LoadByWorkQueueTypeID = Load(dbCommand)
		dbCommand.Dispose()
	End Function

#End Region


#Region "GetBy Unique Index Functions"

	Public Overridable Function GetByWorkQueueTypeID(ByVal pWorkQueueTypeID As Integer) As cWorkQueueType
		' This builds no SQL of its own and hands the search to GetItemByFieldValue by column
		' name.
		Return Me.GetItemByFieldValue("WorkQueueTypeID", pWorkQueueTypeID)
	End Function

#End Region

	Protected Overrides Sub Dispose(disposing As Boolean)
		MyBase.Dispose(disposing)

		' The global reference is cleared after the base class has been disposed.
		_GlobalClass = Nothing
	End Sub

End Class
