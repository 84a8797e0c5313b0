Option Explicit On

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System
Imports System.Data
Imports System.Data.Common
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports ElvaRo

''' <summary>
''' This class is a collection used for holding and working with cService objects.  
'''		Contains the external services for Benchmark, sub table tblServiceSetting contains congif settings for these services
''' </summary>
''' <remarks></remarks>
<SerializableAttribute(), FENRIZATableInfo("tblService", "Contains the external services for Benchmark, sub table tblServiceSetting contains congif settings for these services", FENRIZATableInfo.eClassType.DataTable, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cService", CollectionClassName:="cServices", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cService objects for tblService Table - " & _
  "Contains the external services for Benchmark, sub table tblServiceSetting contains congif settings for these services")> _
Public MustInherit Class cBaseServices
	Inherits FENRIZABaseClassCollection(Of cService)

#Region " Variables "
	'NOTE: These variables should all start with a underscore.

	''' <summary> Holds a reference to the global class instance </summary>
	Protected _GlobalClass As cGlobal = Nothing

#End Region

#Region "Constructors"

	''' <summary> Every object has a hook to the Global class.  It is used in code, not serialized </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If Not _GlobalClass Is Nothing Then
				Return _GlobalClass
			Else
				' Also reached after Dispose has cleared _GlobalClass.
				Return GlobalsShared
			End If
		End Get
	End Property

	''' <summary>
	''' Custom constructor for the object that accepts and already instantiated db and global objects
	''' </summary>
	''' <param name="pDB"></param>
	''' <param name="pGlobal"></param>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)

		' The global is kept only when it is neither Nothing nor the shared instance, so
		' GlobalClass falls back to GlobalsShared otherwise.
		If Not pGlobal Is Nothing _
		AndAlso Not pGlobal Is GlobalsShared Then _GlobalClass = pGlobal
		If Not pDB Is DataBaseShared _
		AndAlso Not pDB Is Nothing Then _DB_ = pDB

		' Both constructors finish with Init, after the database and global overrides are in
		' place.
		Init() 'call the local init function
	End Sub

	''' <summary> Empty constructor function </summary>
	Public Sub New()
		MyBase.New()
		'do not initiailze anything here
		' init global to nothing and the DB property will init to the GlobalsShared.DataBaseShared
		' object when it is queried for.
		Init() 'call the local init function
	End Sub

#End Region

#Region "Indexed Load ByXXXX - Public Subs. *PRIMARY KEY* denotes a field that is or part of the Primary Key."

	''' <summary>
	''' Load a collection of cService objects with a custom 
	'''		Sql statement. Loads using the PK_tblService index Unique, Clustered on the column(s): 
	'''			ServiceID.  *PRIMARY KEY* 
	'''	Note: the uniqueness of this value is not enforced by code but by the underlying SQL database so
	'''		the query will return on the first object found matching the query.
	'''	See SQL command below:
	'''		SELECT <All Column Names> FROM tblService WHERE ServiceID = @ServiceID
	''' </summary>
	<IndexInfoItem("PK_tblService", "", True, True, True, "tblService", "ServiceID"), _
	  Category("IndexBasedLoadBy"), _
	Description("Load a collection based on the PK_tblService index on the ServiceID column (PRIMARY KEY)")> _
	Public Overridable Function LoadByServiceID(ByVal pServiceID As Integer) As Integer
		' The table name and column list come from the class itself, and only the ID is a
		' bound parameter. NOLOCK lets SQL Server return rows from uncommitted transactions.
		Dim TSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & " WHERE ServiceID = @ServiceID"
		Dim CMD As DbCommand = _DB.GetCommand(TSQL)
		Try
			CMD.Parameters.Add(_DB.Param("@ServiceID", pServiceID))
			LoadByServiceID = Load(CMD)
		Finally
			' Dispose runs whether or not Load returns normally.
			CMD.Dispose()
		End Try
	End Function

	''' <summary>
	''' Load a collection of cService objects with a custom 
	'''		Sql statement. Loads using the IX_tblService_ServiceName index NonUnique, NonClustered on the column(s): 
	'''			ServiceName
	'''	See SQL command below:
	'''		SELECT <All Column Names> FROM tblService WHERE ServiceName = @ServiceName
	''' </summary>
	<IndexInfoItem("IX_tblService_ServiceName", "", False, False, _
	  True, "tblService", "ServiceName"), Category("IndexBasedLoadBy"), _
	Description("Load a collection based on the IX_tblService_ServiceName " & _
	 "index on the ServiceName column")> _
	Public Overridable Function LoadByServiceName(ByVal pServiceName As String) As Integer
		' ServiceName has a non-unique index, so this can load more than one row.
		Dim TSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK)" & " WHERE ServiceName = @ServiceName"
		Dim CMD As DbCommand = _DB.GetCommand(TSQL)
		Try
			CMD.Parameters.Add(_DB.Param("@ServiceName", pServiceName))
			LoadByServiceName = Load(CMD)
		Finally
			CMD.Dispose()
		End Try
	End Function

#End Region

#Region "Indexed GetByXXX Methods - Public Properties. (inherited from BaseClass) *PK* denotes a field that is or part of the Primary Key."

	''' <summary>
	''' Get an optional cService object in this collection by a value in the 
	'''		PK_tblService index. Unique, Clustered on the column(s): 
	'''			ServiceID.  *PRIMARY KEY* 
	''' </summary>
	<Category("IndexBasedGetBy"), Description("Get an object in this collection based on the " & _
	"PK_tblService index on the ServiceID column (PRIMARY KEY)")> _
	Public Overridable Function GetByServiceID(ByVal pServiceID As Integer) As cService
		' A Nothing result passes through CType as Nothing, so callers must check before use.
		GetByServiceID = CType(GetItemByFieldValue("ServiceID", pServiceID), cService)
	End Function

	''' <summary>
	''' Get an optional cService object in this collection by a value in the 
	'''		IX_tblService_ServiceName index. NonUnique, NonClustered on the column(s): 
	'''			ServiceName
	''' </summary>
	<Category("IndexBasedGetBy"), Description("Get an object in this collection based on the " & _
	"IX_tblService_ServiceName index on the ServiceName column")> _
	Public Overridable Function GetByServiceName(ByVal pServiceName As String) As cService
		' Several items can share a name, but only one cService comes back. A Nothing result
		' passes through CType as Nothing.
		GetByServiceName = CType(GetItemByFieldValue("ServiceName", pServiceName), cService)
	End Function

#End Region

#Region " Dispose(Boolean)"

	''' <summary> 
	''' Nulls out references on this object. If there are unsaved changes, the object will 
	''' change state to Deleted and all references are removed in the final save call.
	''' else if no changes, all references are nulled.
	''' </summary>
	'''<param name="disposing">Boolean flag indicating if this object should clean up all references</param>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)

		'NOTE: THERE ARE NO CUSTOM CLASSES TO EVERY CALL ADDREMOVETOCLEANLIST FOR! DO NOT BE FOOLED!

		'call the base class dispose sub
		MyBase.Dispose(disposing)

		'Set the global variable to Nothing, Do Not Dispose it.
		_GlobalClass = Nothing

	End Sub

#End Region

End Class 'end of the class definition
