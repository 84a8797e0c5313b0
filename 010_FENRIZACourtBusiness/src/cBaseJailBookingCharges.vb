Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.Enumerators
Imports System.ComponentModel

''' <summary>
''' Table holds the intial charge(s) information for the jail bookings in tblJailBooking
''' </summary>
<Serializable(), FENRIZATableInfo("tblJailBookingCharge", "Table holds the intial charge(s) information for the jail bookings in tblJailBooking", FENRIZATableInfo.eClassType.Concrete, FENRIZATableInfo.eCollectionOrItem.Collection, SingleClassName:="cJailBookingCharge", CollectionClassName:="cJailBookingCharges", HasGlobalPointer:=True, ExcludeAudit:=False, ExcludeModify:=False, IsAdminClass:=False, IsSettingsClass:=False), Description("Collection of cJailBookingCharge objects for tblJailBookingCharge Table - Table holds the intial charge(s) information for the jail bookings in tblJailBooking")> Public MustInherit Class cBaseJailBookingCharges
	Inherits FENRIZABaseClassCollection(Of cJailBookingCharge)

#Region "Variables"
	''' <summary>
	''' encapsulated globals
	''' </summary>
	''' <remarks></remarks>
	Protected _GlobalClass As cGlobal = Nothing

	Protected _FKP_JailBooking As cJailBooking = Nothing


#End Region

#Region "Properties"
	''' <summary>
	''' encapsulated global object
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' Falls back to GlobalsShared whenever no separate globals object was supplied.
			If _GlobalClass Is Nothing = False Then
				Return _GlobalClass
			Else
				Return GlobalsShared
			End If
		End Get
	End Property


#End Region

#Region "Foreign Key Properties"
	''' <summary>
	''' Returns a Single cJailBooking Item from tblJailBooking (Booking table which holds the initial booking information sent from the jail to Benchmark for First Appearance Cases.) based on the current value of JailBookingID in the child collection of cJailBookingCharges 
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	<ForeignKeyTable("tblJailBookingCharge", "JailBookingID", "tblJailBookingCharge", "JailBookingID", ParentLink:=True, CascadeSave:=True), Browsable(False), Bindable(False), Description("Returns a Single cJailBooking Item from tblJailBooking (Booking table which holds the initial booking information sent from the jail to Benchmark for First Appearance Cases.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), Category("ForeignKeyParent"), ListBindable(False)>
	Public Overridable Property ParentJailBooking() As cJailBooking
		Get
			' Stays Nothing unless this collection was loaded as a child of a booking.
			Return _FKP_JailBooking
		End Get
		Set(ByVal value As cJailBooking)
			_FKP_JailBooking = value
		End Set
	End Property

#End Region

#Region "Constructors"

	''' <summary>
	''' Constructor which uses the given database, or the public or shared database
	''' </summary>
	''' <remarks></remarks>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' Supplied globals are kept only when they differ from GlobalsShared, so _GlobalClass
		' stays Nothing for the shared instance and GlobalClass keeps resolving to it.
		If pGlobal Is Nothing = False AndAlso pGlobal Is GlobalsShared = False Then _GlobalClass = pGlobal
		' The same rule applies to the database: a Nothing or shared database leaves _DB_ as
		' the base constructor set it.
		If pDB Is DataBaseShared = False AndAlso pDB Is Nothing = False Then _DB_ = pDB
		' Runs after the supplied database and globals are stored, so Init sees them.
		Init()
	End Sub

	Public Sub New()
		MyBase.New()
		Init()
	End Sub

#End Region

#Region "Public Methods"


	<IndexInfoItem("PK_tblJailBookingCharge", "", True, True, True, "tblJailBookingCharge", "JailBookingChargeID"), Description("Load a collection based on the PK_tblJailBookingCharge index on the JailBookingChargeID column (PRIMARY KEY)"), Category("IndexBasedLoadBy")> Public Overridable Function LoadByJailBookingChargeID(ByVal pJailBookingChargeID As Int32) As Integer
		Dim cmdDB As System.Data.Common.DbCommand
		' The field list and table name come from this class; only the charge ID is bound as a
		' parameter.
		Dim Statement As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) " & "WHERE JailBookingChargeID = @JailBookingChargeID"

		cmdDB = _DB.GetCommand(Statement)
		cmdDB.Parameters.Add(_DB.Param("@JailBookingChargeID", pJailBookingChargeID))
		' The result is whatever Load returns for this command.
		LoadByJailBookingChargeID = Load(cmdDB)
		' Disposed only after Load has finished reading.
		cmdDB.Dispose()
	End Function

	<Description("Get an object in this collection based on the PK_tblJailBookingCharge index on the JailBookingChargeID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> Public Overridable Function GetByJailBookingChargeID(ByVal pJailBookingChargeID As Int32) As cJailBookingCharge
		' Searches only the items already loaded into this collection and does not query the
		' database.
		Return GetItemByFieldValue("JailBookingChargeID", pJailBookingChargeID)
	End Function


#End Region

#Region "Base Overridden Methods"

	''' <summary>
	''' Releases the parent booking and global references
	''' </summary>
	''' <remarks></remarks>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		' The parent booking and globals are only dereferenced here, not disposed.
		_FKP_JailBooking = Nothing
		_GlobalClass = Nothing
	End Sub


#End Region

End Class
