Imports System
Imports System.Data.Common
Imports ElvaRo
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Abstract base for the collection of cCaseUCR rows from tblCaseUCR.
''' </summary>
<Serializable()>
<FENRIZATableInfo( "tblCaseUCR", "(tblCaseUCR table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Item, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseUCR", CollectionClassName:="cCaseUCRs", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)>
<System.ComponentModel.Description("Collection of cCaseUCR objects for tblCaseUCR Table - (tblCaseUCR table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseCaseUCRs
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cCaseUCR)

	#Region " Global Class & DB Override & Deconstructor "

	' This class gets a link to the Global Class Automatically


	' ReadOnly GlobalClass: returns the correct global class for this class (shared instance if passed global is nothing)
	' to enable writes for this class, do not set the global to nothing, make sure its readonly = false
	' if a procedure needs to temporarily force settings through on a readonly subclass, force readonly = false then reset after

	''' <summary>
	''' Stores a link to the Global Class
	''' </summary>
	''' <remarks></remarks>
	Protected _GlobalClass As cGlobal = Nothing

	''' <summary>
	''' readonly: returns the correct global class for this class (shared instance if passed global is nothing)
	''' </summary>
	''' <value></value>
	''' <returns></returns>
	''' <remarks></remarks>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			' A Nothing field means "use the shared global". The constructor never stores the
			' shared instance.
			If _GlobalClass Is Nothing Then
				Return CourtDataLayer.GlobalsShared
			Else
				Return _GlobalClass
			End If
		End Get
	End Property

	''' <summary>
	''' Creates a new object pointed to the DB provided
	''' </summary>
	''' <param name="pDB"></param>
	''' <remarks></remarks>
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' Only a distinct global is kept; Nothing or the shared one leaves the field empty.
		If Not (pGlobal Is Nothing OrElse pGlobal Is CourtDataLayer.GlobalsShared) Then
			_GlobalClass = pGlobal
		End If
		' Only a non-shared, non-Nothing DB overrides _DB_.
		If Not (pDB Is CourtDataLayer.DataBaseShared OrElse pDB Is Nothing) Then
			_DB_ = pDB
		End If
		' Init runs after the global and DB are assigned.
		Init()
	End Sub

	Public Sub New()
		Init()
	End Sub

	#End Region

	#Region " Load Methods for Indexes (Load or Reload this entire Collection by Index(es) on tblCaseUCR)  "

	''' <summary>
   ''' Load a collection based on the PK_tblCaseUCR index on the CaseUCRID column (PRIMARY KEY)
   ''' </summary>
   ''' <returns></returns>
   ''' <remarks></remarks>
   <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblCaseUCR", "", True, True, True, "tblCaseUCR", "CaseUCRID")> _
   <System.ComponentModel.Category("IndexBasedLoadBy")> _
   <System.ComponentModel.Description("Load a collection based on the PK_tblCaseUCR index on the CaseUCRID column (PRIMARY KEY)")> _
 Public Overridable Function LoadByCaseUCRID( _
     ByVal pCaseUCRID As System.Int32 _
     ) As Integer

	' Only the key travels as a parameter; the column list and table name come from the class.
	' NOLOCK lets the read see uncommitted rows. The primary key allows at most one match.
	Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseUCRID = @CaseUCRID"
	Dim dbcmd As DbCommand = _DB.GetCommand(sSQL)
	Try
		dbcmd.Parameters.Add(_DB.Param("@CaseUCRID", pCaseUCRID))
		' Load the Collection
		LoadByCaseUCRID = Me.Load(dbcmd)
	Finally
		' The command is released once loading returns or fails.
		dbcmd.Dispose()
	End Try
End Function

#End Region

#Region " Individual Get By Index(es) of cCaseUCRs on tblCaseUCR "

''' <summary>
 ''' Get an object in this collection based on the PK_tblCaseUCR index on the CaseUCRID column (PRIMARY KEY)
 ''' </summary>
 ''' <remarks></remarks>
 <System.ComponentModel.Category("IndexBasedGetBy")> _
 <System.ComponentModel.Description("Get an object in this collection based on the PK_tblCaseUCR index on the CaseUCRID column (PRIMARY KEY)")> _
Public Overridable Function GetByCaseUCRID( _
     ByVal pCaseUCRID As System.Int32 _
     ) As cCaseUCR

	' Searches only items already in memory and never queries the database. Returns Nothing
	' when absent, or the first match if the key repeats.
	Return (From o As cCaseUCR In Me Where o.CaseUCRID = pCaseUCRID).FirstOrDefault
End Function


#End Region

	#Region " Collection Item ForeignKey Parents on tblCaseUCR.CaseID to tblCase.CaseID Primary Key (tblCase ItemsCollection Not Flagged as a soft link - not used as a lookup table nor is marked IsLookup=True) "

	''' <summary>
	''' Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
	''' </summary>
	''' <value></value>
	''' <returns>A single parent cCase object.</returns>
	''' <remarks></remarks>
	<System.ComponentModel.Description("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
	<FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseUCR", "CaseID", "tblCaseUCR", "CaseID", ParentLink:=True, CascadeSave:=True)> _
   <System.ComponentModel.Bindable(False)> _
   <System.ComponentModel.ListBindable(False)> _
   <System.ComponentModel.Browsable(False)> _
	<System.ComponentModel.Category("ForeignKeyParent")> _
   Public Overridable Property ParentCase() As cCase

		Get ' Parent Member
			' Nothing unless this collection was loaded as a child of a case and the loader
			' set this reference.
			Return _FKP_Case
		End Get

		Set(ByVal value As cCase) ' Parent Member
			_FKP_Case = value
		End Set

	End Property

Protected _FKP_Case As cCase = Nothing

#End Region

#Region " Private Sub Overrides "

''' <summary>
''' The base is disposed first. The parent case and global references are then dropped so they
''' are not held by a disposed collection.
''' </summary>
Protected Overrides Sub Dispose(ByVal disposing As Boolean)
	MyBase.Dispose(disposing)
	' run any other code needed to destroy / deconstruct this class
	_FKP_Case = Nothing
	_GlobalClass = Nothing
End Sub

#End Region

End Class
