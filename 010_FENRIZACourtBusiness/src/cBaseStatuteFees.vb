Imports System.ComponentModel

Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting

''' <summary>
''' The Base Class is meant to be inherited by the cStatuteFees this should only be modified 
''' by Staff in the event of upgrade situations. All methods written here are intended to be used.
''' </summary>
''' <remarks></remarks>
<Serializable()> _
<Description("Collection of cStatuteFee objects for tblStatuteFee Table - Links default fee types to statutes to determine which fees are automatically assigned to a case when the statute is entered.")> _
<FENRIZATableInfo("tblStatuteFee", "Links default fee types to statutes to determine which fees are automatically assigned to a case when the statute is entered.", FENRIZATableInfo.eClassType.GenericPrimaryKeyIDNameOnly, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cStatuteFee", CollectionClassName:="cStatuteFees", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
Public MustInherit Class cBaseStatuteFees
	Inherits FENRIZABaseClassCollection(Of cStatuteFee)


	''' <summary>
	''' Returns a reference to the GlobalClass whether it was passed on initialization or not
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' Falls back to the shared global when none was stored, so callers always get a
			' cGlobal back.
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			Else
				Return GlobalsShared
			End If
		End Get
	End Property

	Protected _GlobalClass As cGlobal

	Protected _FKP_Fee As cFee
	Protected _FKP_Statute As cStatute

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' A shared global is not stored, which leaves _GlobalClass as Nothing. The property
		' then returns GlobalsShared, so the result is the same either way.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
			_GlobalClass = pGlobal
		End If

		' Only a non-shared database is kept in _DB_. Passing DataBaseShared or Nothing leaves
		' it unset.
		If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
			_DB_ = pDB
		End If

		' Init runs last, so the global and database references above are already in place
		' when it runs.
		Init()
	End Sub

	''' <summary>
	''' With no global supplied, GlobalClass always resolves to GlobalsShared for this instance.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Init()
	End Sub

'BASE PROPERTIES For This Class



'Indexes/SPROCS For This Class

	''' <summary>
	'''Load a collection based on the PK_tblStatuteFee index on the StatuteFeeID column (PRIMARY KEY)
	''' </summary>
	<IndexInfoItem("PK_tblStatuteFee", "", True, True, True, "tblStatuteFee", "StatuteFeeID")> _
	<Category("IndexBasedLoadBy")> _
	<Description("Load a collection based on the PK_tblStatuteFee index on the StatuteFeeID column (PRIMARY KEY)")>
	Public Overridable Function LoadByStatuteFeeID (ByVal pStatuteFeeID As Integer) As Integer
		Dim strSQL As String
		' WITH (NOLOCK) reads without shared locks, so uncommitted rows can be returned. The
		' key value is sent as a parameter rather than concatenated into the SQL.
		strSQL = "SELECT " + GetCSVListofDBFields () + " FROM " & GetTableName & " WITH (NOLOCK) " & _
		 " WHERE StatuteFeeID = @StatuteFeeID" 

		Dim objCommand As System.Data.Common.DbCommand
		objCommand = _DB.GetCommand(strSQL)
		objCommand.Parameters.Add(_DB.Param("@StatuteFeeID", pStatuteFeeID))
                           
           ' The function returns whatever Load reports for this command.
           LoadByStatuteFeeID = Load(objCommand)
           objCommand.Dispose()
       End Function

       ''' <summary>
       '''Load a collection based on the IX_tblStatuteFee_StatuteID index on the StatuteID column
       ''' </summary>
       <IndexInfoItem("IX_tblStatuteFee_StatuteID", "", False, False, False, "tblStatuteFee", "StatuteID")> _
       <Category("IndexBasedLoadBy")> _
       <Description("Load a collection based on the IX_tblStatuteFee_StatuteID index on the StatuteID column")>
       Public Overridable Function LoadByStatuteID (ByVal pStatuteID As Integer) As Integer
           Dim strSQL As String
           ' The StatuteID index is not unique, so one statute can load several fee links.
           strSQL = "SELECT " + GetCSVListofDBFields () + " FROM " & GetTableName & " WITH (NOLOCK) " & _
            " WHERE StatuteID = @StatuteID" 

           Dim objCommand As System.Data.Common.DbCommand
           objCommand = _DB.GetCommand(strSQL)
           objCommand.Parameters.Add(_DB.Param("@StatuteID", pStatuteID))
                           
           LoadByStatuteID = Load(objCommand)
           objCommand.Dispose()
       End Function

       ''' <summary>
       '''Load a collection based on the IX_tblStatuteFee_FeeID index on the FeeID column
       ''' </summary>
       <IndexInfoItem("IX_tblStatuteFee_FeeID", "", False, False, False, "tblStatuteFee", "FeeID")> _
       <Category("IndexBasedLoadBy")> _
       <Description("Load a collection based on the IX_tblStatuteFee_FeeID index on the FeeID column")>
       Public Overridable Function LoadByFeeID (ByVal pFeeID As Integer) As Integer
           Dim strSQL As String
           ' The FeeID index is not unique either, so one fee can load links to many statutes.
           strSQL = "SELECT " + GetCSVListofDBFields () + " FROM " & GetTableName & " WITH (NOLOCK) " & _
            " WHERE FeeID = @FeeID" 

           Dim objCommand As System.Data.Common.DbCommand
           objCommand = _DB.GetCommand(strSQL)
           objCommand.Parameters.Add(_DB.Param("@FeeID", pFeeID))
                           
           LoadByFeeID = Load(objCommand)
           objCommand.Dispose()
       End Function

       ''' <summary>
       '''Get an object in this collection based on the PK_tblStatuteFee index on the StatuteFeeID column (PRIMARY KEY)
       ''' </summary>
       <Category("IndexBasedGetBy")> _
       <Description("Get an object in this collection based on the PK_tblStatuteFee index on the StatuteFeeID column (PRIMARY KEY)")>
       Public Overridable Function GetByStatuteFeeID (ByVal pStatuteFeeID As Integer) As cStatuteFee
           ' This searches only the items already loaded in this collection; it does not query
           ' the database.
           Return GetItemByFieldValue("StatuteFeeID", pStatuteFeeID)
       End Function

       ''' <summary>
       '''Get an object in this collection based on the IX_tblStatuteFee_StatuteID index on the StatuteID column
       ''' </summary>
       <Category("IndexBasedGetBy")> _
       <Description("Get an object in this collection based on the IX_tblStatuteFee_StatuteID index on the StatuteID column")>
       Public Overridable Function GetByStatuteID (ByVal pStatuteID As Integer) As cStatuteFee
           ' Several loaded items can share a StatuteID, but only a single cStatuteFee is
           ' returned.
           Return GetItemByFieldValue("StatuteID", pStatuteID)
       End Function

       ''' <summary>
       '''Get an object in this collection based on the IX_tblStatuteFee_FeeID index on the FeeID column
       ''' </summary>
       <Category("IndexBasedGetBy")> _
       <Description("Get an object in this collection based on the IX_tblStatuteFee_FeeID index on the FeeID column")>
       Public Overridable Function GetByFeeID (ByVal pFeeID As Integer) As cStatuteFee
           ' As with StatuteID, several items can share a FeeID and only one is returned.
           Return GetItemByFieldValue("FeeID", pFeeID)
       End Function

'FK Child Collection Properties

'FK Parent Object Properties

	''' <summary>
	'''Returns a Single cFee Item from tblFee (Stores fee type information such as description and base fine amounts.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
	''' </summary>
	<ForeignKeyTable("tblStatuteFee", "FeeID", "tblStatuteFee", "FeeID", ParentLink:=True, CascadeSave:=True)> _
	<Description("Returns a Single cFee Item from tblFee (Stores fee type information such as description and base fine amounts.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")>
	<System.ComponentModel.Browsable(False)> _
	<System.ComponentModel.ListBindable(False)> _
	<System.ComponentModel.Bindable(False)> _
	<Category("ForeignKeyParent")> _
	Public Overridable Property ParentFee() As FENRIZA.Court.Business.cFee
		Get
			' Holds Nothing unless a caller assigned it. None of the LoadBy methods set it.
			Return _FKP_Fee
		End Get
		Set(ByVal value As FENRIZA.Court.Business.cFee)
			_FKP_Fee = value
		End Set
	End Property


	''' <summary>
	'''Returns a Single cStatute Item from tblStatute (Stores statute information including state statutes and municipal ordinances.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
	''' </summary>
	<ForeignKeyTable("tblStatuteFee", "StatuteID", "tblStatuteFee", "StatuteID", ParentLink:=True, CascadeSave:=True)> _
	<Description("Returns a Single cStatute Item from tblStatute (Stores statute information including state statutes and municipal ordinances.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")>
	<System.ComponentModel.Browsable(False)> _
	<System.ComponentModel.ListBindable(False)> _
	<System.ComponentModel.Bindable(False)> _
	<Category("ForeignKeyParent")> _
	Public Overridable Property ParentStatute() As FENRIZA.Court.Business.cStatute
		Get
			' Holds Nothing unless a caller assigned it. Loading by StatuteID does not fill
			' it.
			Return _FKP_Statute
		End Get
		Set(ByVal value As FENRIZA.Court.Business.cStatute)
			_FKP_Statute = value
		End Set
	End Property


	Protected Overrides Sub Dispose(ByVal disposing as Boolean)  
		' Parent fee, parent statute and global are only dereferenced after the base dispose,
		' not disposed.
		MyBase.Dispose(disposing)
		_FKP_Fee= Nothing
		_FKP_Statute= Nothing
		_GlobalClass = Nothing
	End Sub

End Class
