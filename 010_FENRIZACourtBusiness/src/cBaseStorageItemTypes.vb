' Holds an abstract, serializable collection of cStorageItemType rows from tblStorageItemType,
' loaded by primary key and searchable by it. The constructors choose the database and global
' context, keeping only ones that differ from the shared defaults, then call Init.
' LoadByStorageItemTypeID runs a parameterized query through the base Load, while
' GetByStorageItemTypeID searches only the items already held.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<System.Serializable()> _
<FENRIZATableInfo("tblStorageItemType", "contains data regarding storage item types", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cStorageItemType", CollectionClassName:="cStorageItemTypes", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cStorageItemType objects for tblStorageItemType Table - contains data regarding storage item types")> _
Public MustInherit Class cBaseStorageItemTypes
	Inherits FENRIZABaseClassCollection(Of cStorageItemType)
	Protected _GlobalClass As cGlobal = Nothing
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' A context set in the constructor wins; otherwise the shared one is returned.
			If (Not _GlobalClass Is Nothing) Then Return _GlobalClass
			Return CourtDataLayer.GlobalsShared
		End Get
	End Property
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' Passing Nothing or the shared instance leaves the field empty, so the property falls
		' back to CourtDataLayer.GlobalsShared.
		If (Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared) Then _GlobalClass = pGlobal
		' _DB_ is assigned only for a database that is neither Nothing nor the shared one.
		If (Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing) Then _DB_ = pDB
		Init()
	End Sub
	Public Sub New()
		MyBase.New()
		Init()
	End Sub
	<IndexInfoItem("PK_tblStorageItemType", "", True, True, True, "tblStorageItemType", "StorageItemTypeID")> _
	<System.ComponentModel.Description("Load a collection based on the PK_tblStorageItemType index on the StorageItemTypeID column (PRIMARY KEY)")> _
	<System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByStorageItemTypeID(ByVal pStorageItemTypeID As Int32) As Int32
		' The SQL Server hint WITH (NOLOCK) reads without shared locks, so uncommitted rows can
		' appear; the key is passed as a parameter.
		Dim lSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE StorageItemTypeID = @StorageItemTypeID"
		Dim lCMD As System.Data.Common.DbCommand = _DB.GetCommand(lSQL)
		lCMD.Parameters.Add(_DB.Param("@StorageItemTypeID", pStorageItemTypeID))
		Dim lReturn As Int32 = Me.Load(lCMD)
		lCMD.Dispose()
		Return lReturn
	End Function
	<System.ComponentModel.Description("Get an object in this collection based on the PK_tblStorageItemType index on the StorageItemTypeID column (PRIMARY KEY)")> _
	<System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByStorageItemTypeID(ByVal pStorageItemTypeID As Int32) As cStorageItemType
		Return MyBase.GetItemByFieldValue("StorageItemTypeID", pStorageItemTypeID)
	End Function
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		' Clearing the field after base disposal makes GlobalClass fall back to the shared
		' context.
		_GlobalClass = Nothing
	End Sub
End Class
