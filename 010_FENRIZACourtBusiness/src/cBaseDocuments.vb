' Provides the collection base for document rows of tblDocument, which link a stored image path or
' blob to a source record. Each LoadBy method builds a parameterized SELECT over the column list
' from GetCSVListofDBFields and the table from GetTableName, and passes it to the inherited Load,
' which fills the collection and returns the row count. Each GetBy method with the same key
' searches only the items already in memory, so a GetBy call finds nothing until a matching LoadBy
' or other load has run. The constructors decide which global context and database the instance
' uses, and GlobalClass falls back to the shared global whenever no separate one was stored.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Drawing.Imaging
Imports System.IO

''' <summary>
''' The attribute block is metadata for the shared remoting layer, naming the table, the single and
''' collection class names, and whether the table is audited or modifiable. The class is
''' MustInherit, so callers work through a derived class that can add behaviour on top of these
''' generated loaders.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblDocument", _
 "Primary Graphical Image/Document Table.  Stores either image path or image blob and links images to source objects, i.e. case dockets or payment raster images.", _
 FENRIZATableInfo.eClassType.Collection, FENRIZATableInfo.eCollectionOrItem.Collection, _
 ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cDocument", CollectionClassName:="cDocuments", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<ComponentModel.Description("Collection of cDocument objects for tblDocument Table - Primary Graphical Image/Document Table.  Stores either image path or image blob and links images to source objects, i.e. case dockets or payment raster images.")> _
Public MustInherit Class cBaseDocuments
	Inherits FENRIZABaseClassCollection(Of cDocument)

	''' <summary>
	''' Holds a per-instance global context only when the constructor received one that differs from
	''' the shared instance. Nothing here means "use the shared global", which is how GlobalClass
	''' reads it.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Returns the stored context if one was kept, otherwise the shared CourtDataLayer global.
	''' Callers therefore always get a context back, even from the parameterless constructor or
	''' after Dispose has cleared the field.
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			Else
				Return Global.FENRIZA.Court.Business.CourtDataLayer.GlobalsShared
			End If
		End Get
	End Property


	''' <summary>
	''' Lets a caller bind the collection to a specific database and global context, for example a
	''' second connection, instead of the shared ones.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' The global is stored only when it is not Nothing and not the shared instance. Passing
		' Nothing or the shared global leaves the field Nothing, so both behave the same and
		' GlobalClass resolves to the shared global.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot Global.FENRIZA.Court.Business.CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
		' The same rule applies to the database. _DB_ is assigned only for a non-Nothing database
		' that is not the shared one, and is otherwise left as the base constructor set it.
		If pDB IsNot Global.FENRIZA.Court.Business.CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
		' Init runs after both overrides are stored, so anything it reads through GlobalClass
		' already sees the context the caller passed.
		Init()
	End Sub

	''' <summary>
	''' Nothing is stored, so GlobalClass returns the shared global for this instance.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Init()
	End Sub


	<IndexInfoItem("PK_tblDocument", "", True, True, True, "tblDocument", "DocumentID")> _
	<ComponentModel.Description("Load a collection based on the PK_tblDocument index on the DocumentID column (PRIMARY KEY)")> _
	<ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByDocumentID(ByVal pDocumentID As Integer) As Integer
		' Only the column list and table name are concatenated into the SQL text, and every caller
		' value travels as a parameter. WITH (NOLOCK) reads without waiting on SQL Server locks,
		' so rows still being written by another transaction can be returned.
		Dim lSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) " & "WHERE DocumentID = @DocumentID"
		Dim lCommand As Data.Common.DbCommand = _DB.GetCommand(lSQL)
		lCommand.Parameters.Add(_DB.Param("@DocumentID", pDocumentID))
		' Load runs the command, adds the resulting cDocument items and reports how many were
		' loaded. That count is what this method returns.
		Dim lObjectsLoaded As Integer = Load(lCommand)
		' Disposed only after Load has returned, because Load still needs the command while it
		' reads.
		lCommand.Dispose()
		Return lObjectsLoaded
	End Function

	''' <summary>
	''' Matches on all five key columns. This selects the same rows as
	''' LoadBySourceTableIDSourceTableNameDocumentIDPageSequenceDocumentSequence further down, since
	''' AND conditions do not depend on order. Only the parameter order of the two methods differs,
	''' with DocumentSequence coming before PageSequence here.
	''' </summary>
	<IndexInfoItem("_dta_index_tblDocument_17_147179970__K3_K2_K1_K8_K9_4_5_6_10_11_12_14_15_16_17_18_19_20_21_22_23_24_25_26_27_28_29_30_31_32_33_", _
															  "", False, False, False, "tblDocument", "SourceTableID,SourceTableName,DocumentID,DocumentSequence,PageSequence")> _
	<ComponentModel.Description("Load a collection based on the _dta_index_tblDocument_17_147179970__K3_K2_K1_K8_K9_4_5_6_10_11_12_14_15_16_17_18_19_20_21_22_23_24_25_26_27_28_29_30_31_32_33_ index on the SourceTableID,SourceTableName,DocumentID,DocumentSequence,PageSequence columns")> _
	<ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadBySourceTableIDSourceTableNameDocumentIDDocumentSequencePageSequence(ByVal pSourceTableID As Integer, ByVal pSourceTableName As String, ByVal pDocumentID As Integer, ByVal pDocumentSequence As Integer, ByVal pPageSequence As Integer) As Integer
		Dim lSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) " & "WHERE SourceTableID = @SourceTableID AND SourceTableName = @SourceTableName AND DocumentID = @DocumentID AND DocumentSequence = @DocumentSequence AND PageSequence = @PageSequence"
		Dim lCommand As Data.Common.DbCommand = _DB.GetCommand(lSQL)
		' Parameters are bound by name, so the order of these Add calls does not have to follow
		' the WHERE clause.
		lCommand.Parameters.Add(_DB.Param("@SourceTableID", pSourceTableID))
		lCommand.Parameters.Add(_DB.Param("@SourceTableName", pSourceTableName))
		lCommand.Parameters.Add(_DB.Param("@DocumentID", pDocumentID))
		lCommand.Parameters.Add(_DB.Param("@DocumentSequence", pDocumentSequence))
		lCommand.Parameters.Add(_DB.Param("@PageSequence", pPageSequence))
		Dim lObjectsLoaded As Integer = Load(lCommand)
		lCommand.Dispose()
		Return lObjectsLoaded
	End Function

	''' <summary>
	''' DocumentID is not part of the filter. For a given source row and page number, every document
	''' that has that page is returned, so the count can exceed 1.
	''' </summary>
	<IndexInfoItem("_dta_index_tblDocument_17_147179970__K3_K2_K9_1_15", "", False, False, False, "tblDocument", "SourceTableID,SourceTableName,PageSequence")> _
	<ComponentModel.Description("Load a collection based on the _dta_index_tblDocument_17_147179970__K3_K2_K9_1_15 index on the SourceTableID,SourceTableName,PageSequence columns")> _
	<ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadBySourceTableIDSourceTableNamePageSequence(ByVal pSourceTableID As Integer, ByVal pSourceTableName As String, ByVal pPageSequence As Integer) As Integer
		Dim lSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) " & "WHERE SourceTableID = @SourceTableID AND SourceTableName = @SourceTableName AND PageSequence = @PageSequence"
		Dim lCommand As Data.Common.DbCommand = _DB.GetCommand(lSQL)
		lCommand.Parameters.Add(_DB.Param("@SourceTableID", pSourceTableID))
		lCommand.Parameters.Add(_DB.Param("@SourceTableName", pSourceTableName))
		lCommand.Parameters.Add(_DB.Param("@PageSequence", pPageSequence))
		Dim lObjectsLoaded As Integer = Load(lCommand)
		lCommand.Dispose()
		Return lObjectsLoaded
	End Function

	''' <summary>
	''' Selects documents by redaction id and status together. Both values must match, so a document
	''' with the right RedactID but another RedactStatus is left out.
	''' </summary>
	<IndexInfoItem("IX_DocumentRedaction", "", False, False, False, "tblDocument", "RedactID,RedactStatus")> _
	<ComponentModel.Description("Load a collection based on the IX_DocumentRedaction index on the RedactID,RedactStatus columns")> _
	<ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByRedactIDRedactStatus(ByVal pRedactID As Integer, ByVal pRedactStatus As Integer) As Integer
		Dim lSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) " & "WHERE RedactID = @RedactID AND RedactStatus = @RedactStatus"
		Dim lCommand As Data.Common.DbCommand = _DB.GetCommand(lSQL)
		lCommand.Parameters.Add(_DB.Param("@RedactID", pRedactID))
		lCommand.Parameters.Add(_DB.Param("@RedactStatus", pRedactStatus))
		Dim lObjectsLoaded As Integer = Load(lCommand)
		lCommand.Dispose()
		Return lObjectsLoaded
	End Function

	''' <summary>
	''' The same five-column filter as the earlier loader, but the parameter order is (…,
	''' pDocumentID, pPageSequence, pDocumentSequence). Swapping the last two arguments by mistake
	''' still compiles, because both are Integer, and silently matches different rows.
	''' </summary>
	<IndexInfoItem("IX_tblDocument_ALL", "", False, False, False, "tblDocument", "SourceTableID,SourceTableName,DocumentID,PageSequence,DocumentSequence")> _
	<ComponentModel.Description("Load a collection based on the IX_tblDocument_ALL index on the SourceTableID,SourceTableName,DocumentID,PageSequence,DocumentSequence columns")> _
	<ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadBySourceTableIDSourceTableNameDocumentIDPageSequenceDocumentSequence(ByVal pSourceTableID As Integer, ByVal pSourceTableName As String, ByVal pDocumentID As Integer, ByVal pPageSequence As Integer, ByVal pDocumentSequence As Integer) As Integer
		Dim lSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) " & "WHERE SourceTableID = @SourceTableID AND SourceTableName = @SourceTableName AND DocumentID = @DocumentID AND PageSequence = @PageSequence AND DocumentSequence = @DocumentSequence"
		Dim lCommand As Data.Common.DbCommand = _DB.GetCommand(lSQL)
		lCommand.Parameters.Add(_DB.Param("@SourceTableID", pSourceTableID))
		lCommand.Parameters.Add(_DB.Param("@SourceTableName", pSourceTableName))
		lCommand.Parameters.Add(_DB.Param("@DocumentID", pDocumentID))
		lCommand.Parameters.Add(_DB.Param("@PageSequence", pPageSequence))
		lCommand.Parameters.Add(_DB.Param("@DocumentSequence", pDocumentSequence))
		Dim lObjectsLoaded As Integer = Load(lCommand)
		lCommand.Dispose()
		Return lObjectsLoaded
	End Function

	''' <summary>
	''' Returns every document whose DocumentExtension equals the given string exactly as the
	''' database compares it. This can be a large set, because many documents can share one
	''' extension.
	''' </summary>
	<IndexInfoItem("IX_tblDocument_DocumentExtension", "", False, False, False, "tblDocument", "DocumentExtension")> _
	<ComponentModel.Description("Load a collection based on the IX_tblDocument_DocumentExtension index on the DocumentExtension column")> _
	<ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByDocumentExtension(ByVal pDocumentExtension As String) As Integer
		Dim lSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) " & "WHERE DocumentExtension = @DocumentExtension"
		Dim lCommand As Data.Common.DbCommand = _DB.GetCommand(lSQL)
		lCommand.Parameters.Add(_DB.Param("@DocumentExtension", pDocumentExtension))
		Dim lObjectsLoaded As Integer = Load(lCommand)
		lCommand.Dispose()
		Return lObjectsLoaded
	End Function

	''' <summary>
	''' Filters on eRecordID alone. More than one row can be loaded when several documents share
	''' that value.
	''' </summary>
	<IndexInfoItem("IX_tblDocument_eRecordID", "", False, False, False, "tblDocument", "eRecordID")> _
	<ComponentModel.Description("Load a collection based on the IX_tblDocument_eRecordID index on the eRecordID column")> _
	<ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByeRecordID(ByVal peRecordID As Integer) As Integer
		Dim lSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) " & "WHERE eRecordID = @eRecordID"
		Dim lCommand As Data.Common.DbCommand = _DB.GetCommand(lSQL)
		lCommand.Parameters.Add(_DB.Param("@eRecordID", peRecordID))
		Dim lObjectsLoaded As Integer = Load(lCommand)
		lCommand.Dispose()
		Return lObjectsLoaded
	End Function

	''' <summary>
	''' Loads every document attached to one source row. For example, SourceTableID 10 with a given
	''' SourceTableName brings in all documents and pages for record 10 of that table, and a later
	''' GetBy call can then pick among them in memory.
	''' </summary>
	<IndexInfoItem("IX_tblDocument_SourceTableID_SourceTableName", "", False, False, False, "tblDocument", "SourceTableID,SourceTableName")> _
	<ComponentModel.Description("Load a collection based on the IX_tblDocument_SourceTableID_SourceTableName index on the SourceTableID,SourceTableName columns")> _
	<ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadBySourceTableIDSourceTableName(ByVal pSourceTableID As Integer, ByVal pSourceTableName As String) As Integer
		Dim lSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) " & "WHERE SourceTableID = @SourceTableID AND SourceTableName = @SourceTableName"
		Dim lCommand As Data.Common.DbCommand = _DB.GetCommand(lSQL)
		lCommand.Parameters.Add(_DB.Param("@SourceTableID", pSourceTableID))
		lCommand.Parameters.Add(_DB.Param("@SourceTableName", pSourceTableName))
		Dim lObjectsLoaded As Integer = Load(lCommand)
		lCommand.Dispose()
		Return lObjectsLoaded
	End Function

	''' <summary>
	''' Narrows the source-row filter by eRecordID and DocumentID, and returns only rows where all
	''' four columns match.
	''' </summary>
	<IndexInfoItem("IX_tblDocument_SourceTableID_SourceTableName_eRecordID_DocumentID", "", False, False, False, "tblDocument", "SourceTableID,SourceTableName,eRecordID,DocumentID")> _
	<ComponentModel.Description("Load a collection based on the IX_tblDocument_SourceTableID_SourceTableName_eRecordID_DocumentID index on the SourceTableID,SourceTableName,eRecordID,DocumentID columns")> _
	<ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadBySourceTableIDSourceTableNameeRecordIDDocumentID(ByVal pSourceTableID As Integer, ByVal pSourceTableName As String, ByVal peRecordID As Integer, ByVal pDocumentID As Integer) As Integer
		Dim lSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) " & "WHERE SourceTableID = @SourceTableID AND SourceTableName = @SourceTableName AND eRecordID = @eRecordID AND DocumentID = @DocumentID"
		Dim lCommand As Data.Common.DbCommand = _DB.GetCommand(lSQL)
		lCommand.Parameters.Add(_DB.Param("@SourceTableID", pSourceTableID))
		lCommand.Parameters.Add(_DB.Param("@SourceTableName", pSourceTableName))
		lCommand.Parameters.Add(_DB.Param("@eRecordID", peRecordID))
		lCommand.Parameters.Add(_DB.Param("@DocumentID", pDocumentID))
		Dim lObjectsLoaded As Integer = Load(lCommand)
		lCommand.Dispose()
		Return lObjectsLoaded
	End Function

	''' <summary>
	''' Loads one page of one document for a source row. The result can be more than one row if
	''' several rows share the same PageSequence and differ only in DocumentSequence.
	''' </summary>
	<IndexInfoItem("IX_tblDocument_Web", "", False, False, False, "tblDocument", "SourceTableID,SourceTableName,DocumentID,PageSequence")> _
	<ComponentModel.Description("Load a collection based on the IX_tblDocument_Web index on the SourceTableID,SourceTableName,DocumentID,PageSequence columns")> _
	<ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadBySourceTableIDSourceTableNameDocumentIDPageSequence(ByVal pSourceTableID As Integer, ByVal pSourceTableName As String, ByVal pDocumentID As Integer, ByVal pPageSequence As Integer) As Integer
		Dim lSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) " & "WHERE SourceTableID = @SourceTableID AND SourceTableName = @SourceTableName AND DocumentID = @DocumentID AND PageSequence = @PageSequence"
		Dim lCommand As Data.Common.DbCommand = _DB.GetCommand(lSQL)
		lCommand.Parameters.Add(_DB.Param("@SourceTableID", pSourceTableID))
		lCommand.Parameters.Add(_DB.Param("@SourceTableName", pSourceTableName))
		lCommand.Parameters.Add(_DB.Param("@DocumentID", pDocumentID))
		lCommand.Parameters.Add(_DB.Param("@PageSequence", pPageSequence))
		Dim lObjectsLoaded As Integer = Load(lCommand)
		lCommand.Dispose()
		Return lObjectsLoaded
	End Function

	''' <summary>
	''' The GetBy methods never touch the database. They scan the items currently in this
	''' collection, so the matching rows must have been loaded first.
	''' </summary>
	<ComponentModel.Description("Get an object in this collection based on the PK_tblDocument index on the DocumentID column (PRIMARY KEY)")> _
	<ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByDocumentID(ByVal pDocumentID As Integer) As cDocument
		' FirstOrDefault returns Nothing when no loaded item has this DocumentID, so callers must
		' check for Nothing before using the result.
		Return (From lItem In Me _
		 Where lItem.DocumentID = pDocumentID).FirstOrDefault
	End Function

	<ComponentModel.Description("Get an object in this collection based on the _dta_index_tblDocument_17_147179970__K3_K2_K1_K8_K9_4_5_6_10_11_12_14_15_16_17_18_19_20_21_22_23_24_25_26_27_28_29_30_31_32_33_ index on the SourceTableID,SourceTableName,DocumentID,DocumentSequence,PageSequence columns")> _
	<ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetBySourceTableIDSourceTableNameDocumentIDDocumentSequencePageSequence(ByVal pSourceTableID As Integer, ByVal pSourceTableName As String, ByVal pDocumentID As Integer, ByVal pDocumentSequence As Integer, ByVal pPageSequence As Integer) As cDocument
		' AndAlso stops at the first failing column, so items from another source row are rejected
		' on SourceTableID before the later columns are compared.
		Return (From lItem In Me _
		 Where lItem.SourceTableID = pSourceTableID AndAlso lItem.SourceTableName = pSourceTableName AndAlso lItem.DocumentID = pDocumentID AndAlso lItem.DocumentSequence = pDocumentSequence AndAlso lItem.PageSequence = pPageSequence).FirstOrDefault
	End Function

	<ComponentModel.Description("Get an object in this collection based on the _dta_index_tblDocument_17_147179970__K3_K2_K9_1_15 index on the SourceTableID,SourceTableName,PageSequence columns")> _
	<ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetBySourceTableIDSourceTableNamePageSequence(ByVal pSourceTableID As Integer, ByVal pSourceTableName As String, ByVal pPageSequence As Integer) As cDocument
		' Without DocumentID, several loaded items can match. Only the first in the collection's
		' enumeration order is returned, and the rest are ignored.
		Return (From lItem In Me _
		 Where lItem.SourceTableID = pSourceTableID AndAlso lItem.SourceTableName = pSourceTableName AndAlso lItem.PageSequence = pPageSequence).FirstOrDefault
	End Function

	<ComponentModel.Description("Get an object in this collection based on the IX_DocumentRedaction index on the RedactID,RedactStatus columns")> _
	<ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByRedactIDRedactStatus(ByVal pRedactID As Integer, ByVal pRedactStatus As Integer) As cDocument
		' Returns the first loaded item with both the given RedactID and RedactStatus, or Nothing
		' if none has that pair.
		Return (From lItem In Me _
		 Where lItem.RedactID = pRedactID AndAlso lItem.RedactStatus = pRedactStatus).FirstOrDefault
	End Function

	<ComponentModel.Description("Get an object in this collection based on the IX_tblDocument_ALL index on the SourceTableID,SourceTableName,DocumentID,PageSequence,DocumentSequence columns")> _
	<ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetBySourceTableIDSourceTableNameDocumentIDPageSequenceDocumentSequence(ByVal pSourceTableID As Integer, ByVal pSourceTableName As String, ByVal pDocumentID As Integer, ByVal pPageSequence As Integer, ByVal pDocumentSequence As Integer) As cDocument
		' The same five-column match as the earlier GetBy, differing only in parameter order.
		' Given the same values in the right positions, both return the same item.
		Return (From lItem In Me _
		 Where lItem.SourceTableID = pSourceTableID AndAlso lItem.SourceTableName = pSourceTableName AndAlso lItem.DocumentID = pDocumentID AndAlso lItem.PageSequence = pPageSequence AndAlso lItem.DocumentSequence = pDocumentSequence).FirstOrDefault
	End Function

	<ComponentModel.Description("Get an object in this collection based on the IX_tblDocument_DocumentExtension index on the DocumentExtension column")> _
	<ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByDocumentExtension(ByVal pDocumentExtension As String) As cDocument
		' Compares with the Visual Basic = operator on strings against items already in memory. It
		' returns the first loaded item with that extension, or Nothing.
		Return (From lItem In Me _
		 Where lItem.DocumentExtension = pDocumentExtension).FirstOrDefault
	End Function

	<ComponentModel.Description("Get an object in this collection based on the IX_tblDocument_eRecordID index on the eRecordID column")> _
	<ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByeRecordID(ByVal peRecordID As Integer) As cDocument
		' Returns the first loaded item carrying this eRecordID, or Nothing if none does.
		Return (From lItem In Me _
		 Where lItem.eRecordID = peRecordID).FirstOrDefault
	End Function

	<ComponentModel.Description("Get an object in this collection based on the IX_tblDocument_SourceTableID_SourceTableName index on the SourceTableID,SourceTableName columns")> _
	<ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetBySourceTableIDSourceTableName(ByVal pSourceTableID As Integer, ByVal pSourceTableName As String) As cDocument
		' One source row usually owns several documents, so this returns only the first loaded
		' one. Iterate the collection instead when every document of the source row is needed.
		Return (From lItem In Me _
		 Where lItem.SourceTableID = pSourceTableID AndAlso lItem.SourceTableName = pSourceTableName).FirstOrDefault
	End Function

	<ComponentModel.Description("Get an object in this collection based on the IX_tblDocument_SourceTableID_SourceTableName_eRecordID_DocumentID index on the SourceTableID,SourceTableName,eRecordID,DocumentID columns")> _
	<ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetBySourceTableIDSourceTableNameeRecordIDDocumentID(ByVal pSourceTableID As Integer, ByVal pSourceTableName As String, ByVal peRecordID As Integer, ByVal pDocumentID As Integer) As cDocument
		' All four columns must match, and any loaded items that also share SourceTableID and
		' SourceTableName but differ in eRecordID or DocumentID are skipped.
		Return (From lItem In Me _
		 Where lItem.SourceTableID = pSourceTableID AndAlso lItem.SourceTableName = pSourceTableName AndAlso lItem.eRecordID = peRecordID AndAlso lItem.DocumentID = pDocumentID).FirstOrDefault
	End Function

	<ComponentModel.Description("Get an object in this collection based on the IX_tblDocument_Web index on the SourceTableID,SourceTableName,DocumentID,PageSequence columns")> _
	<ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetBySourceTableIDSourceTableNameDocumentIDPageSequence(ByVal pSourceTableID As Integer, ByVal pSourceTableName As String, ByVal pDocumentID As Integer, ByVal pPageSequence As Integer) As cDocument
		' Returns the first loaded item for that source row, document and page, or Nothing if the
		' page has not been loaded.
		Return (From lItem In Me _
		 Where lItem.SourceTableID = pSourceTableID AndAlso lItem.SourceTableName = pSourceTableName AndAlso lItem.DocumentID = pDocumentID AndAlso lItem.PageSequence = pPageSequence).FirstOrDefault
	End Function

	''' <summary>
	''' The base class is disposed first, and then the per-instance global reference is cleared.
	''' After disposal, GlobalClass resolves to the shared global again instead of the one passed to
	''' the constructor.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub

End Class
