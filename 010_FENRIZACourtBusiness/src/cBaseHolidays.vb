Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Collection of cHoliday objects for tblHoliday Table - Contains a List of days considered to be Holidays, used for scheduling.
''' </summary>
<Serializable(), FENRIZATableInfo("tblHoliday", "Contains a List of days considered to be Holidays, used for scheduling", FENRIZATableInfo.eClassType.Data, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cHoliday", CollectionClassName:="cHolidays", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), Description("Collection of cHoliday objects for tblHoliday Table - Contains a List of days considered to be Holidays, used for scheduling")> _
Public MustInherit Class cBaseHolidays
	Inherits FENRIZABaseClassCollection(Of cHoliday)
	
	''' <summary>
	''' Stays Nothing unless the constructor gets a cGlobal other than GlobalsShared.
	''' GlobalClass then falls back to the shared one.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	Public ReadOnly Property GlobalClass As cGlobal
		Get
			If Not _GlobalClass Is Nothing Then
				Return _GlobalClass
			Else
				Return GlobalsShared
			End If
		End Get
	End Property
	
	''' <summary>
	''' Creates a valid instance of cHolidays specific to the defined table.
	''' </summary>
	''' <param name="pDB">Database object required to use with this collection</param>
	''' <param name="pGlobal">cGlobals object required to use with this collection</param>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		
		If Not (pGlobal Is Nothing OrElse pGlobal Is GlobalsShared) Then _GlobalClass = pGlobal
		
		' Stored only when it is neither the shared database nor Nothing.
		If Not (pDB Is DataBaseShared OrElse pDB Is Nothing) Then _DB_ = pDB
		
		Init()
		
	End Sub
	
	''' <summary>
	''' Creates a valid instance of cHolidays specific to the defined table.
	''' No parameters, must set _DB manually when client is in Server Proxy Mode.
	''' </summary>
	Public Sub New()
		Init()
	End Sub
	
	
	<IndexInfoItem("PK_tblHoliday", "", True, True, True, "tblHoliday", "HolidayID"), _
	Description("Load a collection based on the PK_tblHoliday index on the HolidayID column (PRIMARY KEY)"), _
	Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByHolidayID( _
	ByVal pHolidayID As Integer _
	) As Integer
		' Build the Select Command
		Dim selectStr As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WHERE HolidayID = @HolidayID"
		
		' Only the table and field names are joined into the SQL text. The key goes in solely
		' as the @HolidayID parameter.
		Dim cmdSel As Common.DbCommand = MyBase._DB.GetCommand(selectStr)
		cmdSel.Parameters.Add(MyBase._DB.Param("@HolidayID", pHolidayID))
		
		Dim i As Integer = Load(cmdSel)
		
		cmdSel.Dispose()
		
		Return i
		
	End Function
	
	<IndexInfoItem("IX_tblHoliday_HolidayDate", "", False, False, False, "tblHoliday", "HolidayDate"), _
	Description("Load a collection based on the IX_tblHoliday_HolidayDate index on the HolidayDate column"), _
	Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByHolidayDate( _
	ByVal pHolidayDate As Date _
	) As Integer
		
		' Build the Select Command
		Dim selectStr As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WHERE HolidayDate = @HolidayDate"
		
		' Unlike the primary-key load, nothing here limits the result to one row. Every row
		' whose HolidayDate equals the parameter is loaded.
		Dim cmdSel As Common.DbCommand = MyBase._DB.GetCommand(selectStr)
		' The full Date, including any time of day, is passed for the equality test.
		cmdSel.Parameters.Add(MyBase._DB.Param("@HolidayDate", pHolidayDate))
		
		Dim i As Integer = Load(cmdSel)
		
		' The command is disposed only after Load has finished reading through it.
		cmdSel.Dispose()
		
		Return i
		
	End Function
	
	<Description("Get an object in this collection based on the PK_tblHoliday index on the HolidayID column (PRIMARY KEY)"), _
	Category("IndexBasedGetBy")> _
	Public Overridable Function GetByHolidayID( _
	ByVal pHolidayID As Integer _
	) As cHoliday
		' Builds no query and searches only the items already in this collection.
		Return GetItemByFieldValue("HolidayID", pHolidayID)
	End Function
	
	<Description("Get an object in this collection based on the IX_tblHoliday_HolidayDate index on the HolidayDate column"), _
	Category("IndexBasedGetBy")> _
	Public Overridable Function GetByHolidayDate( _
	ByVal pHolidayDate As Date _
	) As cHoliday
		' Returns a single cHoliday even when several loaded rows share this date. It builds
		' no query of its own.
		Return GetItemByFieldValue("HolidayDate", pHolidayDate)
	End Function
	
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		
		' After disposal, GlobalClass falls back to GlobalsShared.
		_GlobalClass = Nothing
	End Sub
	
End Class ' cBaseHolidays
