' Base collection for tblCasePartyType rows, the party types allowed per court type, which fills
' itself from the database with parameterized SELECTs and then finds items in memory. The LoadBy
' methods build a query from the base class's field list and table name, bind the key values as
' parameters, pass the command to the base Load and dispose it afterward. The GetBy methods search
' only items already held, so the collection must be filled first. Optional parent case type and
' court type references and a per-instance global object are kept here and released on Dispose.
Imports System.ComponentModel

<Serializable()>
<FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblCasePartyType", "Stores CasePartyTypes allowed per CourtType.", , , , , "cCasePartyType", "cCasePartyTypes", True, True, False)>
<Description("Collection of cCasePartyType objects for tblCasePartyType Table - Stores CasePartyTypes allowed per CourtType.")> _
Public MustInherit Class cBaseCasePartyTypes
			Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of FENRIZA.Court.Business.cCasePartyType)

      Protected _GlobalClass As cGlobal = Nothing
		
			Protected _FKP_CaseType As cCaseType = Nothing

			Protected _FKP_CourtType As cCourtType = Nothing

      ''' <summary>
      ''' Falls back to GlobalsShared whenever no distinct global object was given to the
      ''' constructor, so the shared instance is read live in the usual case.
      ''' </summary>
      Public Overloads ReadOnly Property GlobalClass() As cGlobal
          Get
              If Not _GlobalClass Is Nothing Then
                  Return _GlobalClass
              Else
                  Return GlobalsShared
              End If
          End Get
      End Property

      Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
				MyBase.New(pDB)
        ' Only a non-null global object that differs from the shared one is stored, which leaves
        ' _GlobalClass Nothing in the common case.
        If Not (pGlobal Is Nothing) AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
      ' pDB already went to the base constructor; it is also recorded in _DB_ only when it is a
      ' non-null connection other than DataBaseShared.
      If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
          _DB_ = pDB
      End If
      ' Both constructors end in Init, so any setup placed there runs whichever overload is used.
      Init()
    End Sub
    Public Sub New()
      ' No global object or database is recorded here, so GlobalClass resolves to GlobalsShared.
      Init()
    End Sub

<FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblCasePartyType", "", True, True, True, "tblCasePartyType", "CasePartyTypeID")>
<Description("Load a collection based on the PK_tblCasePartyType index on the CasePartyTypeID column (PRIMARY KEY)")> _
		<Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCasePartyTypeID(ByVal pCasePartyTypeID As Int32) As Integer
		' The column list and table name come from the base class, so the SELECT follows whatever
		' fields it reports. WITH (NOLOCK) lets SQL Server read without taking shared locks. The
		' key is bound as a parameter rather than concatenated.
		Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE CasePartyTypeID = @CasePartyTypeID"
		Dim SQLCmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
		SQLCmd.Parameters.Add(_DB.Param("@CasePartyTypeID", pCasePartyTypeID))
		' The function's value is whatever the base Load returns for this command. The command is
		' disposed only after that call.
		LoadByCasePartyTypeID = Load(SQLCmd)
		SQLCmd.Dispose()
	End Function

<FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCasePartyType_CourtTypeID_CasePartyType", "", False, False, False, "tblCasePartyType", "CourtTypeID,CasePartyType")>
<Description("Load a collection based on the IX_tblCasePartyType_CourtTypeID_CasePartyType index on the CourtTypeID,CasePartyType columns")> _
		<Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCourtTypeIDCasePartyType(ByVal pCourtTypeID As Int32, ByVal pCasePartyType As String) As Integer
		' Both columns must match. For example, CourtTypeID 3 with CasePartyType "Defendant" loads
		' only rows that hold both values.
		Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE CourtTypeID = @CourtTypeID AND CasePartyType = @CasePartyType"
		Dim SQLCmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
		SQLCmd.Parameters.Add(_DB.Param("@CourtTypeID", pCourtTypeID))
		SQLCmd.Parameters.Add(_DB.Param("@CasePartyType", pCasePartyType))
		LoadByCourtTypeIDCasePartyType = Load(SQLCmd)
		SQLCmd.Dispose()
	End Function

<FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblCasePartyType_CasePartyType", "", False, False, False, "tblCasePartyType", "CasePartyType")>
<Description("Load a collection based on the IX_tblCasePartyType_CasePartyType index on the CasePartyType column")> _
		<Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCasePartyType(ByVal pCasePartyType As String) As Integer
		' The filter is on CasePartyType alone, so rows from several court types can load
		' together.
		Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK) WHERE CasePartyType = @CasePartyType"
		Dim SQLCmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
		SQLCmd.Parameters.Add(_DB.Param("@CasePartyType", pCasePartyType))
		LoadByCasePartyType = Load(SQLCmd)
		SQLCmd.Dispose()
	End Function

		<Description("Get an object in this collection based on the PK_tblCasePartyType index on the CasePartyTypeID column (PRIMARY KEY)")> _
		<Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCasePartyTypeID(ByVal pCasePartyTypeID As Int32) As cCasePartyType
		' Searches only items already in this collection, not the database. FirstOrDefault gives
		' Nothing when none matches and the first in collection order when several do.
		GetByCasePartyTypeID = (From X In Me Where X.CasePartyTypeID = pCasePartyTypeID).FirstOrDefault
	End Function

		<Description("Get an object in this collection based on the IX_tblCasePartyType_CourtTypeID_CasePartyType index on the CourtTypeID,CasePartyType columns")> _
		<Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCourtTypeIDCasePartyType(ByVal pCourtTypeID As Int32, ByVal pCasePartyType As String) As cCasePartyType
		' This is the same in-memory search, and both values must match. The result is Nothing
		' when no loaded item fits.
		GetByCourtTypeIDCasePartyType = (From X In Me Where X.CourtTypeID = pCourtTypeID AndAlso X.CasePartyType = pCasePartyType).FirstOrDefault
	End Function

		<Description("Get an object in this collection based on the IX_tblCasePartyType_CasePartyType index on the CasePartyType column")> _
		<Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCasePartyType(ByVal pCasePartyType As String) As cCasePartyType
		' CasePartyType alone can repeat across court types, so this returns whichever matching
		' item comes first in the collection.
		GetByCasePartyType = (From X In Me Where X.CasePartyType = pCasePartyType).FirstOrDefault
	End Function

	<Description("Returns a Single cCaseType Item from tblCaseType (Stores case type information.  Not to be confused with Court Types!) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
		<FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCasePartyType", "CaseTypeID", "tblCasePartyType", "CaseTypeID", True, -1, "", "", "", "", True)> _
		<Category("ForeignKeyParent")> _
		<Browsable(False)> _
		<Bindable(False)> _
		<ListBindable(False)> _
		Public Overridable Property ParentCaseType() As cCaseType
			Get
				' Holds only what was assigned through the setter and is Nothing until then.
				Return _FKP_CaseType
			End Get
			Set
				_FKP_CaseType = Value
			End Set
		End Property

	<Description("Returns a Single cCourtType Item from tblCourtType (Stores court type information including case number format and case number sequence.  Ie, Felony, Misdemeanor, Traffic, etc.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
		<FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCasePartyType", "CourtTypeID", "tblCasePartyType", "CourtTypeID", True, -1, "", "", "", "", True)> _
		<Category("ForeignKeyParent")> _
		<Browsable(False)> _
		<Bindable(False)> _
		<ListBindable(False)> _
		Public Overridable Property ParentCourtType() As cCourtType
			Get
				' Like ParentCaseType, this is Nothing unless something assigned it.
				Return _FKP_CourtType
			End Get
			Set
				_FKP_CourtType = Value
			End Set
		End Property
''' <summary>
''' The base class is disposed first. The parent and global references are then only set to Nothing,
''' not disposed here.
''' </summary>
PROTECTED OVERRIDES Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_FKP_CaseType = Nothing
		_FKP_CourtType = Nothing
        _GlobalClass = Nothing
	End Sub

End Class
