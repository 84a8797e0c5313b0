' Loads tblStatuteAttribute rows into a collection and finds them again in memory. Each LoadBy
' method builds a SELECT of GetCSVListofDBFields from GetTableName, binds the key as a parameter,
' hands the command to the base Load and returns what Load returns. GetBy methods search only rows
' already in the collection, so a matching LoadBy call must come first. Both constructors end by
' calling Init.
Imports System
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

<Serializable()>
<FENRIZATableInfo("tblStatuteAttribute", "(tblStatuteAttribute table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.table, _
  FENRIZATableInfo.eCollectionOrItem.collection, ExcludeAudit:=False, ExcludeModify:=False, _
  SingleClassName:="cStatuteAttribute", CollectionClassName:="cStatuteAttributes", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cStatuteAttribute objects for tblStatuteAttribute Table - (tblStatuteAttribute table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseStatuteAttributes
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of FENRIZA.Court.Business.cStatuteAttribute)


	''' <summary>
	''' &lt;font color="red"&gt;&lt;b&gt;PLEASE DO NOT USE IF AT ALL POSSIBLE!&lt;/b&gt;&lt;/font&gt; (Try to do everything assuming Global = cGlobal). You can inject a cGlobal object via the 2-argument constructor.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Used to reference cGlobal class object w\functions and properties
	''' </summary>
	Public ReadOnly Property GlobalClass As cGlobal
		Get
			' An injected cGlobal takes precedence; otherwise every call reads the current
			' CourtDataLayer.GlobalsShared.
			If _GlobalClass IsNot Nothing Then Return _GlobalClass
			Return CourtDataLayer.GlobalsShared
		End Get
	End Property

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)

		' Only a non-null cGlobal other than the shared one is kept, so passing GlobalsShared
		' leaves _GlobalClass as Nothing and GlobalClass keeps following the shared instance.
		If pGlobal IsNot Nothing AndAlso Object.ReferenceEquals(pGlobal, CourtDataLayer.GlobalsShared) = False Then
			_GlobalClass = pGlobal 'By passing the calling cGlobal into the constructor, any event handling done in the override Init() method will be registered on that object.  
		End If

		' The same rule applies to the database: a null or shared pDB leaves _DB_ as MyBase.New
		' set it.
		If Object.ReferenceEquals(pDB, CourtDataLayer.DataBaseShared) = False AndAlso pDB IsNot Nothing Then _DB_ = pDB 'Do not change if this came from the SHARED DB Object

		' Init runs only after both fields are settled, so an overriding Init can rely on
		' GlobalClass and the chosen database.
		Me.Init()
	End Sub

	Public Sub New()
		MyBase.New()
		Me.Init()
	End Sub

	<FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblStatuteAttribute_StatuteID",  _
	  "", False, False, False, "tblStatuteAttribute", "StatuteID")> _
	<System.ComponentModel.Description("Load a collection based on the IX_tblStatuteAttribute_StatuteID index on the StatuteID column")> _
	<System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByStatuteID(pStatuteID As Integer) As Integer

		' Only the column list and table name are concatenated into the text; the key value
		' travels as the @StatuteID parameter.
		Dim sSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE StatuteID = @StatuteID"

		Dim cmdDB As DbCommand = Me._DB.GetCommand(sSQL)

		cmdDB.Parameters.Add(Me._DB.Param("@StatuteID", pStatuteID))

		Dim iRowsAffected As Integer = Me.Load(cmdDB)

		' The command is released once Load has consumed it, and the count from Load is returned
		' unchanged.
		cmdDB.Dispose()

		Return iRowsAffected

	End Function

	<FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblStatuteAttribute",  _
	  "", True, True, True, "tblStatuteAttribute", "StatuteAttributeID")> _
	<System.ComponentModel.Description("Load a collection based on the PK_tblStatuteAttribute index on the StatuteAttributeID column (PRIMARY KEY)")> _
	<System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByStatuteAttributeID(pStatuteAttributeID As Integer) As Integer

		Dim sSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE StatuteAttributeID = @StatuteAttributeID"

		Dim cmdDB As DbCommand = Me._DB.GetCommand(sSQL)

		cmdDB.Parameters.Add(Me._DB.Param("@StatuteAttributeID", pStatuteAttributeID))

		Dim iRowsAffected As Integer = Me.Load(cmdDB)

		cmdDB.Dispose()

		Return iRowsAffected

	End Function


	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblStatuteAttribute_StatuteID index on the StatuteID column")> _
	<System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByStatuteID(pStatuteID As Integer) As cStatuteAttribute

		' The StatuteID index is not unique, so several loaded rows may match; the first in
		' collection order is returned, or Nothing when none match.
		Return (From row In Me Where row.StatuteID = pStatuteID).FirstOrDefault

	End Function


	<System.ComponentModel.Description("Get an object in this collection based on the PK_tblStatuteAttribute index on the StatuteAttributeID column (PRIMARY KEY)")> _
	<System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByStatuteAttributeID(pStatuteAttributeID As Integer) As cStatuteAttribute

		' Returns Nothing when that key has not been loaded into this collection.
		Return (From row In Me Where row.StatuteAttributeID = pStatuteAttributeID).FirstOrDefault

	End Function


	Protected Overrides Sub Dispose(ByVal disposing As Boolean)

		MyBase.Dispose(disposing)

		' Clearing the reference after base disposal makes GlobalClass fall back to the shared
		' cGlobal.
		Me._GlobalClass = Nothing

	End Sub

End Class
