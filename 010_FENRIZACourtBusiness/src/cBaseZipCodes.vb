' Defines the abstract collection base for tblZipCode rows, typed to cZipCode items. As in the row
' classes, the constructor keeps a database or global object only when it differs from the shared
' one in CourtDataLayer, and GlobalClass falls back to the shared global. LoadByZipCodeID fills
' the collection by building a parameterized query and handing it to the base Load. GetByZipCodeID
' finds an item by the same key through the base lookup.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel


#Region "cZipCodes Class"
''' <summary>Collection of cZipCode objects for tblZipCode Table - Holds a list of Postal ZIP Codes.</summary>
<Serializable(), _
 FENRIZATableInfo("tblZipCode", "Holds a list of Postal ZIP Codes", FENRIZATableInfo.eClassType.MainTable, FENRIZATableInfo.eCollectionOrItem.Collection, _
     SingleClassName:="cZipCode", CollectionClassName:="cZipCodes", HasGlobalPointer:=True, IsAdminClass:=True), _
 Description("Collection of cZipCode objects for tblZipCode Table - Holds a list of Postal ZIP Codes")> _
Public MustInherit Class cBaseZipCodes
	Inherits FENRIZABaseClassCollection(Of cZipCode)

	Protected _GlobalClass As cGlobal = Nothing

	''' <summary>
	''' Classwide access to the Global Class pointer
	'''   Returns _GlobalClass if set, otherwise the shared global class
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If _GlobalClass IsNot Nothing Then Return _GlobalClass
			Return CourtDataLayer.GlobalsShared
		End Get
	End Property

       Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
           MyBase.New(pDB)
           ' Passing Nothing or the shared instances leaves the instance fields unset, so the
           ' shared ones are used.
           If pGlobal IsNot Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
           If Not pDB Is CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
           Init()
       End Sub

	Public Sub New()
		MyBase.New()
		Init()
	End Sub

#Region "Load Functions"
	<IndexInfoItem("PK_tblZipCode", "", True, True, True, "tblZipCode", "ZipCodeID"), _
	 Description("Load a collection based on the PK_tblZipCode index on the ZipCodeID column (PRIMARY KEY)"), _
	 Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByZipCodeID(ByVal pZipCodeID As Integer) As Integer
		Dim sSQL As String
		' The column list and table name come from the class metadata, and only the key value goes
		' in as a parameter. WITH (NOLOCK) reads without shared locks, so uncommitted rows may be
		' returned.
		sSQL = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE ZipCodeID = @ZipCodeID"
		Dim MyCommand As Common.DbCommand = _DB.GetCommand(sSQL)
		MyCommand.Parameters.Add(_DB.Param("@ZipCodeID", pZipCodeID))
		' Returns whatever the base Load reports for this command; the command is disposed once
		' loading has finished.
		LoadByZipCodeID = Load(MyCommand)
		MyCommand.Dispose()
	End Function

#End Region

#Region "GetBy Functions"
	<Description("Get an object in this collection based on the PK_tblZipCode index on the ZipCodeID column (PRIMARY KEY)"), _
	 Category("IndexBasedGetBy")> _
	Public Overridable Function GetByZipCodeID(ByVal pZipCodeID As Integer) As cZipCode
		' Builds no query here; matching on the ZipCodeID column is left entirely to the base
		' GetItemByFieldValue.
		Return GetItemByFieldValue("ZipCodeID", pZipCodeID)
	End Function

#End Region

       Protected Overrides Sub Dispose(disposing As Boolean)
           MyBase.Dispose(disposing)
           ' Cleared after the base disposal, so GlobalClass then resolves to the shared global
           ' object.
           _GlobalClass = Nothing
       End Sub

End Class

#End Region
