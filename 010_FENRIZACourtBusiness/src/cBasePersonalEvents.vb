Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Collection of cPersonalEvent objects for tblPersonalEvent Table - (tblPersonalEvent table has no MS_Description Extended Property)
''' </summary>
''' <remarks></remarks>
<Serializable(),
FENRIZATableInfo("tblPersonalEvent", "(tblPersonalEvent table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cPersonalEvent", CollectionClassName:="cPersonalEvents", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False),
Description("Collection of cPersonalEvent objects for tblPersonalEvent Table - (tblPersonalEvent table has no MS_Description Extended Property)")>
Public MustInherit Class cBasePersonalEvents
	Inherits FENRIZABaseClassCollection(Of cPersonalEvent)

	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' Falls back to GlobalsShared whenever no distinct global was stored.
	''' </summary>
	Public ReadOnly Property GlobalClass As cGlobal
		Get
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			End If

			Return GlobalsShared
		End Get
	End Property

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)

		' Nothing or GlobalsShared leaves _GlobalClass empty, so GlobalClass returns
		' GlobalsShared.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
			' pGlobal is using a non-default pGlobal
			_GlobalClass = pGlobal
		End If

		' A Nothing or shared database leaves _DB_ as the base constructor set it.
		If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
			_DB_ = pDB
		End If

		' see above logic for setting _DB_, in case of tables with globalpointer set to true, THIS LINE MUST BE AFTER ASSIGNING pGlobal to _GlobalClass
		Init()
	End Sub

	''' <summary>
	''' No global is stored here, so GlobalClass returns GlobalsShared.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Init()
	End Sub

	'''<summary>
	'''Load a collection based on the PK_tblPersonalEvent index on the PersonalEventID column (PRIMARY KEY)
	'''</summary>
	<IndexInfoItem("PK_tblPersonalEvent", "", True, True, True, "tblPersonalEvent", "PersonalEventID"),
	Category("IndexBasedLoadBy"),
	Description("Load a collection based on the PK_tblPersonalEvent index on the PersonalEventID column (PRIMARY KEY)")>
	Public Overridable Function LoadByPersonalEventID(ByVal pPersonalEventID As Integer) As Integer
		Dim theRetVal As Integer

		' The NOLOCK hint can return uncommitted rows. The id is bound as a parameter rather
		' than concatenated into the SQL.
		Dim theSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE PersonalEventID = @PersonalEventID"
		Dim cmd As Common.DbCommand = _DB.GetCommand(theSQL)

		cmd.Parameters.Add(_DB.Param("@PersonalEventID", pPersonalEventID))

		theRetVal = Load(cmd)

		cmd.Dispose()

		Return theRetVal
	End Function

	'''<summary>
	'''Get an object in this collection based on the PK_tblPersonalEvent index on the PersonalEventID column (PRIMARY KEY)
	'''</summary>
	<Category("IndexBasedGetBy"),
	Description("Get an object in this collection based on the PK_tblPersonalEvent index on the PersonalEventID column (PRIMARY KEY)")>
	Public Overridable Function GetByPersonalEventID(ByVal pPersonalEventID As Integer) As cPersonalEvent
		Return GetItemByFieldValue("PersonalEventID", pPersonalEventID)
	End Function

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)

		' Clearing this after base disposal makes GlobalClass fall back to GlobalsShared.
		_GlobalClass = Nothing
	End Sub
End Class
