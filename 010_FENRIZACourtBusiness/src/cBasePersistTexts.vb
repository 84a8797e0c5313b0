' Provides a base collection of text-replacement rows, each one keyed by a parent name and a
' control name. The constructors choose the database and global context and then call Init. The
' LoadBy methods each build a parameterized SELECT for one index, fill the collection through the
' base Load, and return its row count. The GetBy methods only search rows already in memory, so a
' matching LoadBy call must come first. Dispose drops the stored global reference after the base
' cleanup.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Court.Constants

''' <summary>
''' Collection of cPersistText objects for tblPersistText Table - Stores text replacements for the text properties of controls used in BM Client
''' </summary>
''' <remarks></remarks>
<Serializable(), _
	FENRIZATableInfo("tblPersistText", "Stores text replacements for the text properties of controls used in BM" _
	 & " Client", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, _
	 SingleClassName:="cPersistText", CollectionClassName:="cPersistTexts", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), _
	Description("Collection of cPersistText objects for tblPersistText Table - Stores text replacements for the text properties of controls used in BM Client")> _
Public MustInherit Class cBasePersistTexts
	Inherits FENRIZABaseClassCollection(Of cPersistText)

	''' <summary>
	''' Stays Nothing unless the constructor receives a global other than the shared one, which lets
	''' GlobalClass fall back to the shared instance.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' With no private global stored, callers get the shared global, so instances built
			' with the parameterless constructor still have a context.
			If _GlobalClass Is Nothing Then
				Return CourtDataLayer.GlobalsShared
			Else : Return _GlobalClass
			End If
		End Get
	End Property

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' A Nothing or shared pGlobal leaves the field empty, so GlobalClass keeps following
		' CourtDataLayer.GlobalsShared.
		If (Not pGlobal Is Nothing) AndAlso (Not pGlobal Is CourtDataLayer.GlobalsShared) Then
			_GlobalClass = pGlobal
		End If
		' Replaces the database only when pDB is a non-null instance other than the shared one;
		' the base constructor has already received pDB.
		If (Not pDB Is CourtDataLayer.DataBaseShared) AndAlso (Not pDB Is Nothing) Then _DB_ = pDB
		' Init runs only after the database and global have been chosen.
		Me.Init()
	End Sub

	Public Sub New()
		MyBase.New()
		Me.Init()
	End Sub

	<IndexInfoItem("PK_tblPersistText", "", True, True, True, "tblPersistText", "PersistTextID"), _
		Description("Load a collection based on the PK_tblPersistText index on the PersistTextID column (PRIMARY KEY)"), _
	  Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByPersistTextID(ByVal pPersistTextID As Integer) As Integer

		' The column list and table name come from the base class, so the query follows the mapped
		' fields; NOLOCK reads without shared locks and can return uncommitted rows.
		Dim prelim As String = "SELECT " & GetCSVListofDBFields() & " " _
	  & "FROM " & GetTableName & " WITH (NOLOCK) " _
	  & "WHERE PersistTextID = @PersistTextID"

		Dim cmd As Common.DbCommand = _DB.GetCommand(prelim)
		cmd.Parameters.Add(_DB.Param("@PersistTextID", pPersistTextID))
		' Load fills this collection from the command and gives back the number of rows read,
		' which is passed through to the caller.
		Dim rowCnt As Integer = Load(cmd)
		cmd.Dispose()

		Return rowCnt

	End Function

	<IndexInfoItem("IX_tblPersistText_FormName", "", False, False, False, "tblPersistText", "ParentName"), _
		Description("Load a collection based on the IX_tblPersistText_FormName index on the ParentName column"), _
	  Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByParentName(ByVal pParentName As String) As Integer

		' The index is not unique, so one parent name can load many rows, for example every
		' control of one form.
		Dim prelim As String = "SELECT " & GetCSVListofDBFields() & " " _
	  & "FROM " & GetTableName & " WITH (NOLOCK) " _
	  & "WHERE ParentName = @ParentName"

		Dim cmd As Common.DbCommand = _DB.GetCommand(prelim)
		cmd.Parameters.Add(_DB.Param("@ParentName", pParentName))
		Dim rowCnt As Integer = Load(cmd)
		cmd.Dispose()

		Return rowCnt

	End Function

	''' <summary>
	''' Even the two-column index is not unique, so several rows can come back for one parent and
	''' control pair.
	''' </summary>
	<IndexInfoItem("IX_tblPersistText_ParentName_ControlName", "", False, False, False, "tblPersistText", "ParentName,ControlName"), _
		Description("Load a collection based on the IX_tblPersistText_ParentName_ControlName index on the ParentName,ControlName columns"), _
	  Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByParentNameControlName(ByVal pParentName As String, ByVal pControlName As String) As Integer

		Dim prelim As String = "SELECT " & GetCSVListofDBFields() & " " _
	  & "FROM " & GetTableName & " WITH (NOLOCK) " _
	  & "WHERE ParentName = @ParentName " _
	  & "AND ControlName = @ControlName"

		Dim cmd As Common.DbCommand = _DB.GetCommand(prelim)
		cmd.Parameters.Add(_DB.Param("@ParentName", pParentName))
		cmd.Parameters.Add(_DB.Param("@ControlName", pControlName))
		Dim rowCnt As Integer = Load(cmd)
		cmd.Dispose()

		Return rowCnt

	End Function

	<Description("Get an object in this collection based on the PK_tblPersistText index on the PersistTextID column (PRIMARY KEY)"), _
	  Category("IndexBasedGetBy")> _
	Public Overridable Function GetByPersistTextID(ByVal pPersistTextID As Integer) As cPersistText

		' Matches only rows already in the collection; it returns Nothing when the ID was never
		' loaded.
		Return (From i As cPersistText In Me Where i.PersistTextID = pPersistTextID).FirstOrDefault()

	End Function

	<Description("Get an object in this collection based on the IX_tblPersistText_FormName index on the ParentName column"), _
	  Category("IndexBasedGetBy")> _
	Public Overridable Function GetByParentName(ByVal pParentName As String) As cPersistText

		' When several rows share the parent name, only the first in collection order is returned.
		Return (From i As cPersistText In Me Where i.ParentName = pParentName).FirstOrDefault()

	End Function

	<Description("Get an object in this collection based on the IX_tblPersistText_ParentName_ControlName index on the ParentName,ControlName columns"), _
	  Category("IndexBasedGetBy")> _
	Public Overridable Function GetByParentNameControlName(ByVal pParentName As String, ByVal pControlName As String) As cPersistText

		Return (From i As cPersistText In Me Where i.ParentName = pParentName AndAlso i.ControlName = pControlName).FirstOrDefault()

	End Function

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		' Cleared after the base dispose so the collection no longer holds a private global.
		_GlobalClass = Nothing
	End Sub

End Class
