' Defines the abstract base collection for jail booking rows. It loads rows by primary key through
' a parameterized query built from the class's field list and table name, and it finds loaded
' items by that key. Each instance can carry its own database and global context, falling back to
' the shared ones. The constructors record those overrides before calling Init.
Imports System.Collections.ObjectModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<Serializable()> _
<FENRIZATableInfo("tblJailBooking", "Booking table which holds the initial booking information sent from the jail to Benchmark for First Appearance Cases.", FENRIZATableInfo.eClassType.Collection, FENRIZATableInfo.eCollectionOrItem.Collection, _
			  ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cJailBooking", _
			  CollectionClassName:="cJailBookings", _
              HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<ComponentModel.Description("Collection of cJailBooking objects for tblJailBooking Table - Booking table which holds the initial booking information sent from the jail to Benchmark for First Appearance Cases.")> _
Public MustInherit Class cBaseJailBookings
	Inherits FENRIZABaseClassCollection(Of cJailBooking)

#Region "DataBase and GlobalClass Accessors"
	''' <summary>
	''' This holds a per-instance global context only when the constructor received one that differs
	''' from the shared instance. When it is Nothing, GlobalClass returns GlobalsShared instead.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing

	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			End If
			Return GlobalsShared
		End Get
	End Property

#End Region

#Region " New() "

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.new(pDB)
		' Only a distinct, non-null global is stored, so the field stays Nothing in the common
		' case and GlobalClass falls through to the shared object.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
			_GlobalClass = pGlobal
		End If
		' The database override follows the same rule. _DB_ is set only when pDB is non-null and
		' is not the shared database.
		If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
			_DB_ = pDB
		End If
		' Init runs last, after both overrides have been recorded.
		Init()
	End Sub

	Public Sub New()
		MyBase.new()
		Init()
	End Sub

#End Region

#Region " Collection Load By Functions "

	<IndexInfoItem("PK_tblJailBooking", "", True, True, True, "tblJailBooking", "JailBookingID")> _
	<System.ComponentModel.Description("Load a collection based on the PK_tblJailBooking index on the JailBookingID column (PRIMARY KEY)"), System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByJailBookingID(ByVal pJailBookingID As Integer) As Integer
		' WITH (NOLOCK) reads without taking shared locks, so rows from uncommitted transactions
		' can be returned.
		Dim lSql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE JailBookingID = @JailBookingID"
		Dim lDBCmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(lSql)
		lDBCmd.Parameters.Add(MyBase._DB.Param("@JailBookingID", pJailBookingID))
		' The row count from Load is returned to the caller. It is zero when no booking has this
		' ID.
		Dim lRecCnt As Integer = Load(lDBCmd)
		lDBCmd.Dispose()
		Return lRecCnt
	End Function

#End Region

#Region " Collection Get ByIndexName Functions "

	''' <summary> Get an object in this collection based on the PK_tblJailBooking index on the JailBookingID column (PRIMARY KEY)</summary>
	''' <param name="pJailBookingID"></param>
	''' <returns>cJailBooking</returns>
	''' <remarks></remarks>
	<System.ComponentModel.Description("Get an object in this collection based on the PK_tblJailBooking index on the JailBookingID column (PRIMARY KEY)"), System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByJailBookingID(ByVal pJailBookingID As Integer) As cJailBooking
		' The match is by the value of the JailBookingID field, not by position in the collection.
		Return Me.GetItemByFieldValue("JailBookingID", pJailBookingID)
	End Function
#End Region


#Region " Disposal "

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		' The global override is cleared after base disposal, so the disposed collection no longer
		' references that context.
		_GlobalClass = Nothing
	End Sub

#End Region

End Class
