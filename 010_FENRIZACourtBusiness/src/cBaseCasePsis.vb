' Defines the abstract base for a collection of cCasePsi rows from tblCasePsi. The constructors
' choose a database and global the same way the row classes do, then call Init. LoadByCasePsiID
' fills the collection from the database by primary key. GetByCasePsiID searches only the items
' already held in memory. ParentCase stores an optional parent cCase, and Dispose clears it
' together with the global.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Xml.Serialization
Imports System.ComponentModel

<Serializable()>
<FENRIZATableInfo("tblCasePsi", "stores data concerning Pre Trial Investigations", FENRIZATableInfo.eClassType.SingleObject, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCasePsi", CollectionClassName:="cCasePsis", HasGlobalPointer:=true, IsAdminClass:=False, IsSettingsClass:=False)>
<Description("Collection of cCasePsi objects for tblCasePsi Table - stores data concerning Pre Trial Investigations")>
Public MustInherit Class cBaseCasePsis	'Table: (tblCasePsi)
	Inherits FENRIZABaseClassCollection(of cCasePsi)
	
#Region "Class Level Variables"

	Protected _GlobalClass As cGlobal = Nothing

	''' <summary>
	''' Set only through the ParentCase setter in this class; it stays Nothing unless a caller
	''' assigns a parent case.
	''' </summary>
	Protected _FKP_Case As cCase = Nothing

#End Region ' Class Level Property Variables

	' *** SYSTEM REQUIRED ITEMS ***
	' * Called by FENRIZABaseClass to return the GlobalClass without the FENRIZABaseClass having to know that the GlobalClass Class
	Public ReadOnly Property GlobalClass As cGlobal
		Get
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			Else
				Return CourtDataLayer.GlobalsShared
			End If
		End Get
	End Property
	' ***

#Region "Class Setup, Load and Save"
  Public Sub New(pDB As FENRIZA.SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
     MyBase.New(pDB)
		' As in the row class, only a non-null global that differs from the shared one is stored.
		If pGlobal IsNot Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
		If Not pDB Is CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
		
     Call Init()
   End Sub
	Public Sub New()
		MyBase.New()

     Call Init()
   End Sub

	<Description("Load a collection based on the PK_tblCasePsi index on the CasePsiID column (PRIMARY KEY)"),
	Category("IndexBasedLoadBy"),
	IndexInfoItem("PK_tblCasePsi", "", True, True, True, "tblCasePsi", "CasePsiID")>
	Public Overridable Function LoadByCasePsiID(pCasePsiID As Integer) As Integer
     ' The column list and table name come from the base class, and the key is bound as @CasePsiID
     ' rather than written into the SQL text; the SQL Server NOLOCK hint reads without shared
     ' locks, so uncommitted rows can be returned.
     Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CasePsiID = @CasePsiID"
     Dim cmd As Data.Common.DbCommand = _DB.GetCommand(sSQL)
     
     cmd.Parameters.Add(_DB.Param("@CasePsiID", pCasePsiID))
     ' The function returns whatever Load returns for this command, and the command is disposed
     ' once Load has finished.
     LoadByCasePsiID = Load(cmd)
     cmd.Dispose()

   End Function

	<Description("Get an object in this collection based on the PK_tblCasePsi index on the CasePsiID column (PRIMARY KEY)"),
   Category("IndexBasedGetBy")>
 Public Overridable Function GetByCasePsiID(pCasePsiID As Integer) As cCasePsi
  ' No query is run here; after LoadByCasePsiID(12) has matched a row, GetByCasePsiID(12) returns
  ' that item, while GetByCasePsiID(13) returns Nothing.
  Return Me.Where(function(x) x.CasePsiID = pCasePsiID).FirstOrDefault
  End Function

#End Region '	Class Setup, Load and Save

#Region "Public Properties for Child and Parent Class/Collection, as well at Parent Class Property to Access Collection"

	' ** FOREIGN PARENT TABLE
	' *** Parent variable setup.
	<Description("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"),
	Bindable(False),
	ListBindable(False),
	Browsable(False),
	ForeignKeyTable("tblCasePsi", "CaseID", "tblCasePsi", "CaseID", ParentLink:=True, CascadeSave:=True),
	Category("ForeignKeyParent")>
	Public Overridable Property ParentCase As cCase
		Get
	  	return _FKP_Case
		End Get
	  Set
	  	_FKP_Case = Value
	  End Set
	End Property
#End Region 'Public properties

#Region "Private Functions"
	''' <summary>
	''' The parent case and global references are released after the base disposal, so GlobalClass
	''' then falls back to the shared instance.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_FKP_Case = Nothing
		_GlobalClass = Nothing
	End Sub
#End Region 'Private Functions

End Class
