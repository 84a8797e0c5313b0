' Base class for a collection of tblCaseDocumentService rows, each held as a cCaseDocumentService
' item. The collection takes an optional global object and database and stores them only when they
' differ from the shared ones in CourtDataLayer; otherwise it falls back to the shared ones. Rows
' are loaded by primary key with a parameterized query, and items already in memory can be looked
' up by ID without going back to the database. Callers may also attach parent case email, email
' document and party objects, which are released along with the global override when the
' collection is disposed.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.eFieldType
Imports FENRIZA.SharedRemoting.Attributes


Imports System.Data.Common
Imports FENRIZA.Court.Constants

''' <Summary>
''' tblCaseDocumentService - Links recipient details to CaseEmails. - class for the tblCaseDocumentService table
''' </Summary>
<Serializable()> _
<FENRIZATableInfo("tblCaseDocumentService", "Links recipient details to CaseEmails.", FENRIZATableInfo.eClassType.Collection, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseDocumentService", CollectionClassName:="cCaseDocumentServices", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cCaseDocumentService objects for tblCaseDocumentService Table - Links recipient details to CaseEmails.")> _
Public MustInherit Class cBaseCaseDocumentServices
Inherits FENRIZABaseClassCollection(Of cCaseDocumentService)
	Protected _GlobalClass As cGlobal = Nothing

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The shared global is read again on every call rather than copied. For example, a
            ' collection built with pGlobal = Nothing, or with CourtDataLayer.GlobalsShared
            ' itself, keeps _GlobalClass as Nothing, so this returns whatever GlobalsShared holds
            ' at the time of the call.
            Return If(_GlobalClass IsNot Nothing, _GlobalClass, CourtDataLayer.GlobalsShared)
        End Get
    End Property


#Region "Constructors"


    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If pGlobal IsNot Nothing Then
            ' Passing the shared global is treated the same as passing Nothing, so only a distinct
            ' global object becomes an override.
            If pGlobal IsNot CourtDataLayer.GlobalsShared Then
                _GlobalClass = pGlobal
            End If
        End If
        'WARNING!  This could be DB or DBTran!!!!
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then
            ' _DB_ is set only for a non-null database that is not the shared one; in every other
            ' case it is left as the base class set it.
            _DB_ = pDB
        End If
        ' Init is called only after the global and database overrides have been stored.
        Init()
    End Sub

    ''' <summary>
    ''' With no arguments, no overrides are stored, so GlobalClass resolves to the shared global.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub


#End Region


#Region "Load By Index Methods"

    <System.ComponentModel.Description("Load a collection based on the PK_tblCaseDocumentService index on the CaseDocumentServiceID column (PRIMARY KEY)"), System.ComponentModel.Category("IndexBasedLoadBy"), IndexInfoItem("PK_tblCaseDocumentService", "", True, True, True, "tblCaseDocumentService", "CaseDocumentServiceID")> _
	Public Overridable Function LoadByCaseDocumentServiceID(ByVal pCaseDocumentServiceID As Integer) As Integer
		' The ID goes in as the @CaseDocumentServiceID parameter rather than being joined into the
		' SQL text. WITH (NOLOCK) lets SQL Server return rows from transactions that have not yet
		' committed.
		Dim mySql As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseDocumentServiceID = @CaseDocumentServiceID"
		Dim myCmd As DbCommand = _DB.GetCommand(mySql)
		myCmd.Parameters.Add(_DB.Param("@CaseDocumentServiceID", pCaseDocumentServiceID))
		' The count from Load is returned as is; the command is disposed once Load has
		' finished, whether or not it succeeded.
		Dim myReturn As Integer
		Try
			myReturn = Load(myCmd)
		Finally
			myCmd.Dispose()
		End Try
		Return myReturn
	End Function

#End Region

#Region "Get By Index Methods"

	<System.ComponentModel.Description("Get an object in this collection based on the PK_tblCaseDocumentService index on the CaseDocumentServiceID column (PRIMARY KEY)"), System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCaseDocumentServiceID(ByVal pCaseDocumentServiceID As Integer) As cCaseDocumentService
		' Searches only items already in this collection and never queries the database. It
		' returns Nothing when no item matches, and only the first match when several share the
		' ID.
		Return (From Item In Me Where Item.CaseDocumentServiceID = pCaseDocumentServiceID).FirstOrDefault()
	End Function

#End Region

#Region "Parent Methods"

	<ForeignKeyTable("tblCaseDocumentService", "CaseEmailID", "tblCaseDocumentService", "CaseEmailID", ParentLink:=True, CascadeSave:=True),  _
	System.ComponentModel.Description("Returns a Single cCaseEmail Item from tblCaseEmail (Links emails to cases and stores other email related information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
	System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False), _
	System.ComponentModel.Category("ForeignKeyParent")>  _
	Public Overridable Property ParentCaseEmail() As cCaseEmail
		Get
			' Plain holder: the getter returns whatever was last assigned, Nothing by default, and
			' nothing here loads or checks the parent.
			Return _FKP_CaseEmail
		End Get
		Set(ByVal Value As cCaseEmail)
			_FKP_CaseEmail = Value
		End Set
	End Property
	Protected _FKP_CaseEmail As cCaseEmail = Nothing

	<ForeignKeyTable("tblCaseDocumentService", "CaseEmailDocumentID", "tblCaseDocumentService", "CaseEmailDocumentID", ParentLink:=True, CascadeSave:=True),  _
	System.ComponentModel.Description("Returns a Single cCaseEmailDocument Item from tblCaseEmailDocument (Links documents / dockets to CaseEmails.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
	System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False), _
	System.ComponentModel.Category("ForeignKeyParent")>  _
	Public Overridable Property ParentCaseEmailDocument() As cCaseEmailDocument
		Get
			' Like ParentCaseEmail, this only returns the reference a caller assigned.
			Return _FKP_CaseEmailDocument
		End Get
		Set(ByVal Value As cCaseEmailDocument)
			_FKP_CaseEmailDocument = Value
		End Set
	End Property
	Protected _FKP_CaseEmailDocument As cCaseEmailDocument = Nothing

	<ForeignKeyTable("tblCaseDocumentService", "PartyID", "tblCaseDocumentService", "PartyID", ParentLink:=True, CascadeSave:=True),  _
	System.ComponentModel.Description("Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
	System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False), _
	System.ComponentModel.Category("ForeignKeyParent")>  _
	Public Overridable Property ParentParty() As cParty
		Get
			' Like the other parent properties, this returns only what was assigned and loads
			' nothing itself.
			Return _FKP_Party
		End Get
		Set(ByVal Value As cParty)
			_FKP_Party = Value
		End Set
	End Property
	Protected _FKP_Party As cParty = Nothing

#End Region

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		' Base disposal runs first, and then the parent and global references are cleared so the
		' collection no longer holds them.
		MyBase.Dispose(disposing)
		_FKP_CaseEmail = Nothing
		_FKP_CaseEmailDocument = Nothing
		_FKP_Party = Nothing
		' Once this is cleared, GlobalClass falls back to the shared global again.
		_GlobalClass = Nothing
	End Sub

End Class
