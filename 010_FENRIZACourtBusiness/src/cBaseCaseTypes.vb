' An abstract collection of cCaseType items mapped to tblCaseType that loads rows from the
' database and looks up items already held in memory. Both constructors call Init. The full
' constructor keeps a cGlobal or database only when it differs from the shared instance. The
' loaders build a parameterized SELECT over the table's field list and pass it to Load. The
' getters only scan loaded items. A parent court type can be attached by a caller, and Dispose
' clears it.
#Region " Embedded Option statements "

Option Explicit On
Option Strict On
Option Infer Off

#End Region

#Region " Imports statements "

Imports FENRIZA.Core.Collections
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.TimeExt
Imports FENRIZA.SharedRemoting.Attributes

#End Region

<Serializable(), _
 FENRIZATableInfo("tblCaseType", "Stores case type information.  Not to be confused with Court Types!", _
								FENRIZATableInfo.eClassType.NotSet, FENRIZATableInfo.eCollectionOrItem.NotSet, _
								ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseType", CollectionClassName:="cCaseTypes", _
								HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False), _
  System.ComponentModel.Description("Collection of cCaseType objects for tblCaseType Table - Stores case type information.  Not to be confused with Court Types!")> _
  Public MustInherit Class cBaseCaseTypes
	Inherits FENRIZABaseClassCollection(Of cCaseType)

#Region " Local Data "

	''' <summary>
	''' Stays Nothing unless the constructor received a non-null cGlobal other than GlobalsShared,
	''' so Nothing means the shared global applies.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	Protected _FKP_CourtType As cCourtType = Nothing

#End Region

#Region " Custom Properties "

	''' <summary>
	''' Falls back to GlobalsShared() whenever no private global was stored.
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If Not _GlobalClass Is Nothing Then
				Return _GlobalClass
			Else
				Return GlobalsShared()
			End If
		End Get
	End Property

#End Region

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' A pGlobal that is Nothing or is the shared instance is not stored, leaving _GlobalClass
		' as Nothing.
		If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then _GlobalClass = pGlobal
		' _DB_ is assigned only for a non-null database that is not DataBaseShared; otherwise the
		' base constructor's handling of pDB stands.
		If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
		Init()
	End Sub

	Public Sub New()
		MyBase.New()
		Init()
	End Sub

#Region " Loaders "

	<IndexInfoItem("IX_tblCaseType_CourtTypeID", "", False, False, False, "tblCaseType", "CourtTypeID")> _
	<System.ComponentModel.Description("Load a collection based on the IX_tblCaseType_CourtTypeID index on the CourtTypeID column")> _
	<System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCourtTypeID( _
	ByVal pCourtTypeID As Int32 _
	) As Integer

		' WITH (NOLOCK) reads without taking shared locks, so results may include uncommitted
		' rows.
		Dim mSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & _
							" WITH (NOLOCK) WHERE CourtTypeID = @CourtTypeID"

		Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(mSQL)
		Try
			cmd.Parameters.Add(_DB.Param("@CourtTypeID", pCourtTypeID))
			' Returns whatever Load returns for this command; the Finally block disposes the
			' command even if Load throws.
			LoadByCourtTypeID = Load(cmd)
		Finally
			cmd.Dispose()
		End Try

	End Function

	<IndexInfoItem("PK_tblCaseType", "", True, True, True, "tblCaseType", "CaseTypeID")> _
	<System.ComponentModel.Description("Load a collection based on the PK_tblCaseType index on the CaseTypeID column (PRIMARY KEY)")> _
	<System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCaseTypeID( _
	ByVal pCaseTypeID As Int32 _
	) As Integer

		Dim mSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & _
							" WITH (NOLOCK) WHERE CaseTypeID = @CaseTypeID"

		Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(mSQL)
		Try
			cmd.Parameters.Add(_DB.Param("@CaseTypeID", pCaseTypeID))
			LoadByCaseTypeID = Load(cmd)
		Finally
			cmd.Dispose()
		End Try

	End Function

#End Region

#Region " Getters "

	<System.ComponentModel.Description("Get an object in this collection based on the IX_tblCaseType_CourtTypeID index on the CourtTypeID column")> _
	<System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCourtTypeID( _
	ByVal pCourtTypeID As Int32 _
	) As cCaseType

		' Searches only items already in the collection and never queries the database. Several
		' case types can share one CourtTypeID, so this returns just the first match in collection
		' order, or Nothing when none match.
		Return (From x In Me Where x.CourtTypeID = pCourtTypeID).FirstOrDefault()

	End Function

	<System.ComponentModel.Description("Get an object in this collection based on the PK_tblCaseType index on the CaseTypeID column (PRIMARY KEY)")> _
	<System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCaseTypeID( _
	ByVal pCaseTypeID As Int32 _
	) As cCaseType

		' Returns Nothing if no loaded item has this key, even when the row exists in the table.
		Return (From x In Me Where x.CaseTypeID = pCaseTypeID).FirstOrDefault()

	End Function

#End Region

#Region " Foreign Key Parent properties "

	<System.ComponentModel.Description("Returns a Single cCourtType Item from tblCourtType (Stores court type information including case number format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
	<ForeignKeyTable("tblCaseType", "CourtTypeID", "tblCaseType", "CourtTypeID", ParentLink:=True, CascadeSave:=True)> _
	<System.ComponentModel.Bindable(False)> _
	<System.ComponentModel.ListBindable(False)> _
	<System.ComponentModel.Browsable(False)> _
	<System.ComponentModel.Category("ForeignKeyParent")> _
	Public Overridable Property ParentCourtType() As cCourtType
		Get
			' Stays Nothing until a caller assigns it.
			Return _FKP_CourtType
		End Get
		Set(ByVal value As cCourtType)
			_FKP_CourtType = value
		End Set
	End Property

#End Region

	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)

		' The base disposal runs first; the parent and global references are cleared after it.
		MyBase.Dispose(disposing)

		_FKP_CourtType = Nothing
		_GlobalClass = Nothing

	End Sub

End Class
