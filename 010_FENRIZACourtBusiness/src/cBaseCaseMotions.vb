' Abstract base for a collection of case-motion records from tblCaseMotion, which are loaded from
' the database by primary key or by the three-column motion index and then searched in memory. The
' constructors choose which database and global objects the collection uses, falling back to the
' shared CourtDataLayer instances. The LoadBy methods build a parameterized SELECT, pass it to the
' inherited Load and dispose the command afterwards, while the GetBy methods only filter rows
' already loaded. ParentCase holds the owning case, and Dispose clears it along with the global
' reference.
Imports FENRIZA.XMLTableDefs
Imports FENRIZA.Utilities
Imports FENRIZA.SharedRemoting

<Serializable(), FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblCaseMotion", "Stores information regarding motions on a case.", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.IsTable, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.IsCollection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseMotion", CollectionClassName:="cCaseMotions", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False),  _
System.ComponentModel.Description("Collection of cCaseMotion objects for tblCaseMotion Table - Stores information regarding motions on a case.")>  _
Public MustInherit Class cBaseCaseMotions
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cCaseMotion)

	''' <summary>
	''' Stays Nothing unless the constructor received a global object other than the shared one, so
	''' GlobalClass then returns CourtDataLayer.GlobalsShared.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	Protected _FKP_Case As cCase = Nothing

#Region "Properties"

	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			Else
				Return CourtDataLayer.GlobalsShared
			End If
		End Get
	End Property
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)

		' A Nothing or shared global leaves _GlobalClass empty, which still resolves to the shared
		' object through GlobalClass.
		If pGlobal IsNot Nothing Then
			If pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
		End If
		' _DB_ is replaced only when pDB is neither the shared database nor Nothing; otherwise it
		' keeps whatever MyBase.New(pDB) left in place.
		If pDB IsNot CourtDataLayer.DataBaseShared Then
			If pDB IsNot Nothing Then
				_DB_ = pDB
			End If
		End If
		' Init runs last in both constructors, after the global and database fields are settled.
		Init()

	End Sub
	Public Sub New()
		MyBase.New()
		Init()
	End Sub
#End Region

	<FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCaseMotion_MotionTypeID_MotionByID_MotionResultID", "", False, False, False, "tblCaseMotion", "MotionTypeID,MotionByID,MotionResultID"), System.ComponentModel.Description("Load a collection based on the IX_tblCaseMotion_MotionTypeID_MotionByID_MotionResultID index on the MotionTypeID,MotionByID,MotionResultID columns"), System.ComponentModel.Category("IndexBasedLoadBy")>  _
	Public Overridable Function LoadByMotionTypeIDMotionByIDMotionResultID(ByVal pMotionTypeID As Integer, ByVal pMotionByID As Integer, ByVal pMotionResultID As Integer) As Integer

		' The key values travel as command parameters rather than concatenated text; NOLOCK lets
		' the read see uncommitted rows and skip waiting on locks.
		Dim SQL As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE MotionTypeID = @MotionTypeID AND MotionByID = @MotionByID AND MotionResultID = @MotionResultID"
		Dim oDBCommand As System.Data.Common.DbCommand = _DB.GetCommand(SQL)
		oDBCommand.Parameters.Add(_DB.Param("@MotionTypeID", pMotionTypeID))
		oDBCommand.Parameters.Add(_DB.Param("@MotionByID", pMotionByID))
		oDBCommand.Parameters.Add(_DB.Param("@MotionResultID", pMotionResultID))
		Dim i As Integer
		Try
			' The Finally block disposes the command even if Load throws; Load's return value is
			' passed back unchanged.
			i = Me.Load(oDBCommand)
		Finally
			oDBCommand.Dispose()
		End Try
		Return i
	End Function
	<FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblCaseMotion", "", True, True, True, "tblCaseMotion", "CaseMotionID"), System.ComponentModel.Description("Load a collection based on the PK_tblCaseMotion index on the CaseMotionID column (PRIMARY KEY)"), System.ComponentModel.Category("IndexBasedLoadBy")>  _
	Public Overridable Function LoadByCaseMotionID(ByVal pCaseMotionID As Integer) As Integer

		' CaseMotionID is the primary key, so at most one row can match.
		Dim SQL As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CaseMotionID = @CaseMotionID"
		Dim oDBCommand As System.Data.Common.DbCommand = _DB.GetCommand(SQL)
		oDBCommand.Parameters.Add(_DB.Param("@CaseMotionID", pCaseMotionID))
		Dim i As Integer
		Try
			i = Me.Load(oDBCommand)
		Finally
			oDBCommand.Dispose()
		End Try
		Return i
	End Function

	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseMotion_MotionTypeID_MotionByID_MotionResultID index on the MotionTypeID,MotionByID,MotionResultID columns"), System.ComponentModel.Category("IndexBasedGetBy")>  _
	Public Overridable Function GetByMotionTypeIDMotionByIDMotionResultID(ByVal pMotionTypeID As Integer, ByVal pMotionByID As Integer, ByVal pMotionResultID As Integer) As cCaseMotion
		' Searches only what is already in memory, with no database call; returns Nothing when no
		' item matches, and the first in collection order when several do, since this index is not
		' unique.
		Dim oObject As cCaseMotion = (From p In Me Where p.MotionTypeID = pMotionTypeID AndAlso p.MotionByID = pMotionByID AndAlso p.MotionResultID = pMotionResultID Select p).FirstOrDefault
		Return oObject
	End Function

	<System.ComponentModel.Description("Get an object in this collection based on the PK_tblCaseMotion index on the CaseMotionID column (PRIMARY KEY)"), System.ComponentModel.Category("IndexBasedGetBy")>  _
	Public Overridable Function GetByCaseMotionID(ByVal pCaseMotionID As Integer) As cCaseMotion
		' Returns Nothing if the matching record was never loaded into this collection.
		Dim oObject As cCaseMotion = (From p In Me Where p.CaseMotionID = pCaseMotionID Select p).FirstOrDefault
		Return oObject
	End Function

#Region "Foreign Key Classes"
	<System.ComponentModel.Description("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseMotion", "CaseID", "tblCaseMotion", "CaseID", ParentLink:=True, CascadeSave:=True),  _
	System.ComponentModel.Category("ForeignKeyParent"), System.ComponentModel.ListBindable(False), System.ComponentModel.Bindable(False), System.ComponentModel.Browsable(False)>  _
	Public Overridable Property ParentCase() As cCase
		Get
			' Nothing unless a caller assigned the parent, for example when this collection was
			' loaded as a child of a case.
			Return _FKP_Case
		End Get
		Set(ByVal value As cCase)
			_FKP_Case = value
		End Set
	End Property
#End Region

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		' References are cleared after base disposal so the parent case and global object are no
		' longer held by this collection.
		_FKP_Case = Nothing
		_GlobalClass = Nothing
	End Sub

End Class
