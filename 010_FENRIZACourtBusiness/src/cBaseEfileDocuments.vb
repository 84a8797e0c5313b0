' Defines the abstract base for a collection of cEfileDocument items stored in tblEfileDocument.
' The LoadBy functions fill the collection from the database by building a parameterised SELECT
' over all mapped columns and passing it to the inherited Load. The GetBy functions search only
' the items already in memory. The collection can hold its own cGlobal and database, falling back
' to the shared ones otherwise, plus an optional parent cEfile that Dispose releases.
Imports System.ComponentModel
Imports System.Linq
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Data.Common

<Serializable(), FENRIZATableInfo("tblEfileDocument", "Stores Efile Information linked to specific efile document", FENRIZATableInfo.eClassType.Base, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cEfileDocument", CollectionClassName:="cEfileDocuments", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), Description("Collection of cEfileDocument objects for tblEfileDocument Table - Stores Efile Information linked to specific efile document")>
Public MustInherit Class cBaseEfileDocuments
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cEfileDocument)
	Protected _GlobalClass As cGlobal = Nothing

	''' <summary>
	''' Returns the cGlobal passed to the constructor when one was kept, otherwise the shared
	''' GlobalsShared.
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If _GlobalClass IsNot Nothing Then Return _GlobalClass
			Return GlobalsShared
		End Get
	End Property
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' A cGlobal is kept only when it differs from the shared one, so in the common case
		' _GlobalClass stays Nothing and GlobalClass follows GlobalsShared.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
		' The same rule applies to the database: _DB_ is left unchanged when pDB is Nothing or is
		' the shared database.
		If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
		Init()
	End Sub
	Public Sub New()
		Init()
	End Sub

	<IndexInfoItem("IX_tblEfileDocument_EFileID", "", False, False, False, "tblEfileDocument", "EfileID"), Description("Load a collection based on the IX_tblEfileDocument_EFileID index on the EfileID column"), Category("IndexBasedLoadBy")> Public Overridable Function LoadByEfileID(ByVal pEfileID As System.Int32) As Integer
		' WITH (NOLOCK) reads without waiting on row locks, so rows from uncommitted transactions
		' elsewhere can be returned.
		Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE EfileID = @EfileID"
		Dim DBc As DbCommand = _DB.GetCommand(SQL)
		DBc.Parameters.Add(_DB.Param("@EfileID", pEfileID))
		Dim lReturn As Integer = Load(DBc)
		DBc.Dispose()
		Return lReturn
	End Function
	<IndexInfoItem("PK_tblEfileDocument", "", True, True, True, "tblEfileDocument", "EfileDocumentID"), Description("Load a collection based on the PK_tblEfileDocument index on the EfileDocumentID column (PRIMARY KEY)"), Category("IndexBasedLoadBy")> Public Overridable Function LoadByEfileDocumentID(ByVal pEfileDocumentID As System.Int32) As Integer
		' EfileDocumentID is the primary key, so this query matches at most one row.
		Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE EfileDocumentID = @EfileDocumentID"
		Dim DBc As DbCommand = _DB.GetCommand(SQL)
		DBc.Parameters.Add(_DB.Param("@EfileDocumentID", pEfileDocumentID))
		Dim lReturn As Integer = Load(DBc)
		DBc.Dispose()
		Return lReturn
	End Function


	<Description("Get an object in this collection based on the IX_tblEfileDocument_EFileID index on the EfileID column"), Category("IndexBasedGetBy")> Public Overridable Function GetByEfileID(ByVal pEfileID As System.Int32) As cEfileDocument
		' When several loaded items share the EfileID, this returns the first in collection order,
		' or Nothing when none match.
		Return (From I As cEfileDocument In Me Where I.EfileID = pEfileID).FirstOrDefault()
	End Function
	<Description("Get an object in this collection based on the PK_tblEfileDocument index on the EfileDocumentID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> Public Overridable Function GetByEfileDocumentID(ByVal pEfileDocumentID As System.Int32) As cEfileDocument
		Return (From I As cEfileDocument In Me Where I.EfileDocumentID = pEfileDocumentID).FirstOrDefault()
	End Function


	''' <summary>
	''' Nothing in this class fills this field; it is only set through ParentEfile, typically when
	''' the collection is loaded as a child.
	''' </summary>
	Protected _FKP_Efile As cEfile = Nothing
	<ForeignKeyTable("tblEfileDocument", "EfileID", "tblEfileDocument", "EfileID", ParentLink:=True, CascadeSave:=True), Description("Returns a Single cEfile Item from tblEfile (Stores Efile information linked to case) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), Category("ForeignKeyParent"), Browsable(False), Bindable(False), ListBindable(False)>
	Public Overridable Property ParentEfile() As cEfile
		Get
			Return _FKP_Efile
		End Get
		Set(value As cEfile)
			_FKP_Efile = value
		End Set
	End Property
	''' <summary>
	''' The base disposal runs first, and then the parent and global references are cleared so this
	''' collection no longer keeps them alive.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_FKP_Efile = Nothing
		_GlobalClass = Nothing
	End Sub
End Class
