Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Data.Common


''' -----------------------------------------------------------------------------
''' <summary>
''' Collection of cCheckApproval objects for tblCheckApproval Table - (tblCheckApproval table has no MS_Description Extended Property)
''' </summary>
''' <history>Generated; 2/17/2020 - 2:54:28 PM
''' </history>
''' -----------------------------------------------------------------------------
<System.Serializable(), _
FENRIZATableInfo("tblCheckApproval", "(tblCheckApproval table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.CollectionClass, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCheckApproval", CollectionClassName:="cCheckApprovals", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), _
System.ComponentModel.Description("Collection of cCheckApproval objects for tblCheckApproval Table - (tblCheckApproval table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseCheckApprovals
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of FENRIZA.Court.Business.cCheckApproval)
    
#Region "Class Instance Variables"
    
	''' <summary>
	''' Stays Nothing when the shared global object is in use, so GlobalClass falls back to it.
	''' </summary>
	Protected _GlobalClass As FENRIZA.Court.Business.cGlobal = Nothing
	
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Stores a reference to the parent class or nothing/null if not loaded with a parent class
       ''' This value is null/nothing if this collection was loaded NOT with the cCheckAccountApprovalLevel object.
	''' </summary>
	''' <value>Returns a reference to the parent class or nothing/null if not loaded with a parent class
       ''' This value is null/nothing if this collection was loaded NOT with the cCheckAccountApprovalLevel object</value>
	''' <returns>cCheckAccountApprovalLevel object (Parent Object)</returns>
	''' -----------------------------------------------------------------------------
	Protected _FKP_CheckAccountApprovalLevel As FENRIZA.Court.Business.cCheckAccountApprovalLevel = Nothing
	
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Stores a reference to the parent class or nothing/null if not loaded with a parent class
       ''' This value is null/nothing if this collection was loaded NOT with the cCheck object.
	''' </summary>
	''' <value>Returns a reference to the parent class or nothing/null if not loaded with a parent class
       ''' This value is null/nothing if this collection was loaded NOT with the cCheck object</value>
	''' <returns>cCheck object (Parent Object)</returns>
	''' -----------------------------------------------------------------------------
	Protected _FKP_Check As FENRIZA.Court.Business.cCheck = Nothing
	
#End Region
    
#Region "Properties"
    
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Holds the Global info so we don't have to keep looking it up
	''' </summary>
	''' <value>Global class object</value>
	''' <returns>Global class object</returns>
	''' <history>
	''' 	[Generated]2/17/2020	Created
	''' </history>
	''' -----------------------------------------------------------------------------
	Public ReadOnly Property GlobalClass() As FENRIZA.Court.Business.cGlobal
		Get
			' A stored global object takes priority. Otherwise the shared one is returned, so
			' callers never need to handle Nothing from this property.
			If Not _GlobalClass Is Nothing Then
				Return _GlobalClass
			Else
				Return CourtDataLayer.GlobalsShared
			End If
		End Get
	End Property

#End Region

#Region "Constructors"

	''' <summary>
	''' Initializes a new collection using the given database and global object.
	''' </summary>
	''' <param name="pDB">Database that this object will write to</param>
	''' <param name="pGlobal">Global object to use</param>
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As FENRIZA.Court.Business.cGlobal)
		' The fields are assigned before Init runs, so Init already sees the database and
		' global object that were passed in.
		MyBase.New(pDB)
		' The global object is stored only when it is given and differs from the shared one,
		' which keeps _GlobalClass empty in the common case.
		If Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
		' The database is stored only when it is given and differs from the shared one, so
		' objects sharing a connection and transaction can save together.
		If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
		Init()
	End Sub

	''' <summary>
	''' Initializes a new collection using the shared database and global object.
	''' </summary>
	Public Sub New()
		' Uses the shared database and the shared global object.
		MyBase.New()
		Init()
	End Sub

#End Region
    
#Region "Public Save, Delete and Load Overloads for each Index"
    
	''' <summary>Load on index</summary>
	''' <param name="pCheckApprovalID">CheckApprovalID value</param>
	''' <remarks>
	''' AutoCreated 2/17/2020 - 2:54:28 PM
	''' </remarks>
	<FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblCheckApproval", "", True, True, True, "tblCheckApproval", "CheckApprovalID")> _
	<System.ComponentModel.Description("Load a collection based on the PK_tblCheckApproval index on the CheckApprovalID column (PRIMARY KEY)")> _
	<System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCheckApprovalID(pCheckApprovalID As System.Int32) As Integer
		' NOLOCK lets this read see rows that other transactions have not yet committed. The
		' ID goes in as a parameter, not as text in the query. Because the column is the
		' primary key, this loads at most one row.
		Dim Sql As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CheckApprovalID = @CheckApprovalID"
		Dim cmd As DbCommand = Me._DB.GetCommand(Sql)
		cmd.Parameters.Add(Me._DB.Param("@CheckApprovalID", pCheckApprovalID))
		' Returns the number of rows loaded by Load.
		Dim lrows As Integer = Me.Load(cmd)
		cmd.Dispose()
		Return lrows
	End Function

	''' <summary>Get By index</summary>
	''' <param name="pCheckApprovalID">CheckApprovalID value</param>
	''' <remarks>
	''' AutoCreated 2/17/2020 - 2:54:28 PM
	''' </remarks>
	<System.ComponentModel.Description("Get an object in this collection based on the PK_tblCheckApproval index on the CheckApprovalID column (PRIMARY KEY)")> _
	<System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCheckApprovalID(pCheckApprovalID As System.Int32) As FENRIZA.Court.Business.cCheckApproval
		' Looks only among the items already loaded into this collection.
		Return DirectCast(Me.GetItemByFieldValue("CheckApprovalID", pCheckApprovalID), FENRIZA.Court.Business.cCheckApproval)
	End Function

#End Region
    
#Region "ForeignKeyParent Object Collections"
    
	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Returns a Single cCheckAccountApprovalLevel Item from tblCheckAccountApprovalLevel ((tblCheckAccountApprovalLevel table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
       ''' </summary>
	''' <returns>cCheckAccountApprovalLevel object</returns>
	''' <history>Generated; 2/17/2020 - 2:54:28 PM
       ''' </history>
	''' -----------------------------------------------------------------------------
	<System.ComponentModel.Description("Returns a Single cCheckAccountApprovalLevel Item from tblCheckAccountApprovalLevel ((tblCheckAccountApprovalLevel table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
	<FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCheckApproval", "CheckAccountApprovalLevelID", "tblCheckApproval", "CheckAccountApprovalLevelID", ParentLink:=True, CascadeSave:=True)> _
	<System.ComponentModel.Bindable(False)> _
	<System.ComponentModel.ListBindable(False)> _
	<System.ComponentModel.Browsable(False)> _
	<System.ComponentModel.Category("ForeignKeyParent")> _
	Public Overridable Property ParentCheckAccountApprovalLevel() As FENRIZA.Court.Business.cCheckAccountApprovalLevel
		Get
			' Nothing unless this collection was loaded as children of an approval level.
			' CascadeSave depends on this link being set.
			Return Me._FKP_CheckAccountApprovalLevel
		End Get
		Set(value As cCheckAccountApprovalLevel)
			Me._FKP_CheckAccountApprovalLevel = value
		End Set
	End Property

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Returns a Single cCheck Item from tblCheck (Contains data regarding Checks that will be printed or need to be made out.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
       ''' </summary>
	''' <returns>cCheck object</returns>
	''' <history>Generated; 2/17/2020 - 2:54:28 PM
       ''' </history>
	''' -----------------------------------------------------------------------------
	<System.ComponentModel.Description("Returns a Single cCheck Item from tblCheck (Contains data regarding Checks that will be printed or need to be made out.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
	<FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCheckApproval", "CheckID", "tblCheckApproval", "CheckID", ParentLink:=True, CascadeSave:=True)> _
	<System.ComponentModel.Bindable(False)> _
	<System.ComponentModel.ListBindable(False)> _
	<System.ComponentModel.Browsable(False)> _
	<System.ComponentModel.Category("ForeignKeyParent")> _
	Public Overridable Property ParentCheck() As FENRIZA.Court.Business.cCheck
		Get
			' Nothing unless this collection was loaded as children of a check. CascadeSave
			' depends on this link being set.
			Return Me._FKP_Check
		End Get
		Set(value As cCheck)
			Me._FKP_Check = value
		End Set
	End Property

#End Region
    
#Region "Dispose"
    
	''' <summary>
	''' Overrides the Dispose command for the class
	''' </summary>
	''' <param name="disposing">Whether or not this is already being called by a Dispose</param>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' The base dispose runs first. The parent and global references are then cleared so
		' this collection does not keep those objects alive, and GlobalClass falls back to the
		' shared object afterward.
		MyBase.Dispose(disposing)
		Me._FKP_CheckAccountApprovalLevel = Nothing
		Me._FKP_Check = Nothing
		Me._GlobalClass = Nothing
	End Sub
	
#End Region
    
End Class
