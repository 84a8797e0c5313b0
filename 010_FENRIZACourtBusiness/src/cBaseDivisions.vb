Option Explicit On
Option Strict On

Imports System.ComponentModel
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes


''' <summary>
''' Collection of cDivision objects for tblDivision Table
''' Stores court division information.
''' </summary>
<Serializable, _
 Description("Collection of cDivision objects for tblDivision Table - Stores court division information."), _
 FENRIZATableInfo("tblDivision", "Stores court division information.", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cDivision", CollectionClassName:="cDivisions", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)>
Public MustInherit Class cBaseDivisions
	Inherits FENRIZABaseClassCollection(Of cDivision)

	Protected _GlobalClass As cGlobal = Nothing
	Protected _FKP_CountyBranch As cCountyBranch = Nothing

#Region "Constructors and Disposers"

	''' <summary>
	''' Creates a new instance of the FENRIZABaseClassCollection(Of cDivision) object.
	''' </summary>
	''' <remarks>
	''' If this class requires that specific 'standard' parameters be passed please modify
	''' the constructors to REQUIRE those parameters on all constructors.
	''' 
	''' Note that most classes use the properties 'GlobalClass' and 'AppClass' for accessing
	''' data in the _GlobalClass or _AppClass member variables that hold specific user information.
	''' </remarks>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)

		' if a specific instance of pGlobal has been passed then set it
		' Otherwise, leave the _GlobalClass as nothing so that the GlobalClass Property
		' can find it from CourtDataLayer
		If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then
			' Only a caller-specific instance is kept. Leaving the field Nothing for the
			' shared instance lets GlobalClass resolve it at read time.
			_GlobalClass = pGlobal
		End If

		' if a specific instance of pDB has been passed then set it
		' Otherwise, leave the _DB as nothing so that the DB Property
		' can find it from CourtDataLayer
		If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then
			' Same rule as for the globals. A Nothing or shared database leaves _DB_ unset so
			' the shared one is used.
			_DB_ = pDB
		End If

		Init()
	End Sub

	''' <summary>
	''' Creates a new instance of the FENRIZABaseClassCollection(Of cDivision) object.
	''' </summary>
	''' <remarks>
	''' If this class requires that specific 'standard' parameters be passed please modify
	''' the constructors to REQUIRE those parameters on all constructors.
	''' 
	''' Note that most classes use the properties 'GlobalClass' and 'AppClass' for accessing
	''' data in the _GlobalClass or _AppClass member variables that hold specific user information.
	''' </remarks>
	Public Sub New()
		' With no arguments both fields stay Nothing, so the shared globals and database are
		' used.
		Init()
	End Sub

#End Region

#Region "Properties"

	''' <summary>Global Class, if within a BMD or other application, this will be set BUT if running under 
	''' client/server it may be nothing!</summary>
	''' <remarks>Part of Shared Remoting! - used in Constructors or property getters to set _GlobalClass if not specifically passed!</remarks>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If Not _GlobalClass Is Nothing Then Return _GlobalClass

			Return GlobalsShared
		End Get
	End Property

#End Region

#Region "Load By Unique Index Functions"

	<Description("Load a collection based on the PK_tblDivision index on the DivisionID column (PRIMARY KEY)"), _
	 Category("IndexBasedLoadBy"), _
	 FENRIZA.SharedRemoting.Attributes.IndexInfoItemAttribute("PK_tblDivision", "", True, True, True, "tblDivision", "DivisionID")> _
	Public Overridable Function LoadByDivisionID(ByVal pDivisionID As Integer) As Integer

		' WITH (NOLOCK) lets SQL Server return uncommitted rows, so loaded data may later be
		' rolled back. Only the ID is bound as a parameter; the field list and table name come
		' from the class.
		Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields() & " " & _
													 "FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
													 "WHERE DivisionID = @DivisionID"

		Dim dbCommand As DbCommand = _DB.GetCommand(strSQL)

		dbCommand.Parameters.Add(_DB.Param("@DivisionID", pDivisionID))

		' The function's result is whatever Load returns for this command.
		LoadByDivisionID = Load(dbCommand)

		dbCommand.Dispose()
	End Function

#End Region

#Region "Load By non-Unique Index Functions"

	<Description("Load a collection based on the IX_CourtID_1 index on the CourtID column"), _
	 Category("IndexBasedLoadBy"), _
	 FENRIZA.SharedRemoting.Attributes.IndexInfoItemAttribute("IX_CourtID_1", "", False, False, False, "tblDivision", "CourtID")> _
	Public Overridable Function LoadByCourtID(ByVal pCourtID As Integer) As Integer

		' CourtID is a non-unique index, so this can load any number of divisions, including
		' none.
		Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields() & " " & _
													 "FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
													 "WHERE CourtID = @CourtID"

		Dim dbCommand As DbCommand = _DB.GetCommand(strSQL)

		dbCommand.Parameters.Add(_DB.Param("@CourtID", pCourtID))

		LoadByCourtID = Load(dbCommand)

		dbCommand.Dispose()
	End Function

#End Region

#Region "GetBy Unique Index Functions"

	<Description("Get an object in this collection based on the PK_tblDivision index on the DivisionID column (PRIMARY KEY)"), _
	 Category("IndexBasedGetBy")> _
	Public Overridable Function GetByDivisionID(ByVal pDivisionID As Integer) As cDivision

		' Looks up among divisions already in this collection, so a LoadBy call must come
		' first for a match.
		Return Me.GetItemByFieldValue("DivisionID", pDivisionID)

	End Function

#End Region

#Region "Foreign Key Parent Properties"

	<Description("Returns a Single cCountyBranch Item from tblCountyBranch " & _
							 "(Stores county branch office information.) based on the parent loaded from this Collection, " & _
							 "Will be nothing if not loaded as a child!"), _
	 ForeignKeyTable("tblDivision", "CountyBranchID", "tblDivision", "CountyBranchID", ParentLink:=True, CascadeSave:=True), _
	 Browsable(False), _
	 Bindable(False), _
	 ListBindable(False), _
	 Category("ForeignKeyParent")> _
	 Public Overridable Property ParentCountyBranch() As cCountyBranch
		Get
			' Nothing unless a parent county branch assigned itself when loading this
			' collection as a child.
			Return Me._FKP_CountyBranch
		End Get
		Set(pValue As cCountyBranch)
			Me._FKP_CountyBranch = pValue
		End Set
	End Property

#End Region
	
#Region "Dispose Methods"
	Protected Overrides Sub Dispose(disposing As Boolean)
		' Base cleanup runs before the parent and global references are released.
		MyBase.Dispose(disposing)

		_FKP_CountyBranch = Nothing
		_GlobalClass = Nothing
	End Sub
#End Region

End Class
