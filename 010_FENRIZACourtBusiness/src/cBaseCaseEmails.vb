Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
<Serializable(), FENRIZATableInfo("tblCaseEmail", "Links emails to cases and stores other email related information.", FENRIZATableInfo.eClassType.ItemClass, FENRIZATableInfo.eCollectionOrItem.CollectionClass, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseEmail", CollectionClassName:="cCaseEmails", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), Description("Collection of cCaseEmail objects for tblCaseEmail Table - Links emails to cases and stores other email related information.")> _
Public MustInherit Class cBaseCaseEmails
	Inherits FENRIZABaseClassCollection(Of cCaseEmail)

	'Global Variables for the Collection of cCaseEmail objects

	'Object Private variables for the Parent that this collection was loaded from (if any!)
	Protected _FKP_Case As cCase = Nothing
	Protected _FKP_EmailType As cEmailType = Nothing
	'End Global Variables for the Collection of cCaseEmail objects

	'Initialization stuff for the Parent Objects
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Nothing means no private globals were given, so the shared ones are used.
            If _GlobalClass Is Nothing Then
				Return CourtDataLayer.GlobalsShared
			Else
				Return _GlobalClass
			End If
        End Get
    End Property

	'Constructors
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
        'Set Up the Parent Objects
        If (Not pGlobal Is Nothing) AndAlso (pGlobal IsNot CourtDataLayer.GlobalsShared) Then
            ' Left as Nothing when pGlobal is null or the shared instance, so GlobalClass falls
            ' back to CourtDataLayer.GlobalsShared.
            _GlobalClass = pGlobal
        End If
        ' A null database or the shared one is never stored in _DB_, so only a distinct connection
        ' overrides what the base constructor set.
        If (Not pDB Is CourtDataLayer.DataBaseShared) AndAlso (pDB IsNot Nothing) Then
			_DB_ = pDB
		End If
		'Set up any Initial Values for defaults
		Init()
    End Sub
    ''' <summary>
    ''' No database or globals are set here, so GlobalClass returns the shared globals.
    ''' </summary>
    Public Sub New()
		Init()
    End Sub

    'Loading Functions (One for each Unique Index)
	'Load By ID Functions
<IndexInfoItem("PK_tblCaseEmail", "", True, True, True, "tblCaseEmail", "CaseEmailID"), Description("Load a collection based on the PK_tblCaseEmail index on the CaseEmailID column (PRIMARY KEY)"), Category("IndexBasedLoadBy")> _
		Public Overridable Function LoadByCaseEmailID(ByVal pCaseEmailID As Integer) As Integer
			'Setup Parameter
			Dim mSQLSelect As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseEmailID = @CaseEmailID"
			' WITH (NOLOCK) in the query lets SQL Server return rows another transaction has not
			' yet committed.
			Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(mSQLSelect)
			cmd.Parameters.Add(_DB.Param("@CaseEmailID", pCaseEmailID))
			' CaseEmailID is the primary key, so this is 0 when no row matches and at most 1
			' otherwise.
			Dim TotalObjectsLoaded As Integer = Load(cmd)
			cmd.Dispose()

			'Return the total number of objects found and loaded
			Return TotalObjectsLoaded
		End Function
	'Get By ID Functions (Only available if already loaded!
		<Description("Get an object in this collection based on the PK_tblCaseEmail index on the CaseEmailID column (PRIMARY KEY)"), Category("IndexBasedGetBy")> _
		Public Overridable Function GetByCaseEmailID(ByVal pCaseEmailID As Integer) As cCaseEmail
			' Searches only items already in this collection, without querying the database, and
			' returns Nothing when none match.
			Return (From pCaseEmail As cCaseEmail In Me Where pCaseEmail.CaseEmailID = pCaseEmailID).FirstOrDefault
		End Function


	'Parent Item Returns
	<Description("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), ForeignKeyTable("tblCaseEmail", "CaseID", "tblCaseEmail", "CaseID", ParentLink:=True, CascadeSave:=True), Bindable(False), ListBindable(False), Browsable(False), Category("ForeignKeyParent")> _
		Public Overridable Property ParentCase() As cCase
			Get
				Return _FKP_Case
			End Get
			Set(ByVal value As cCase)
				_FKP_Case = value
			End Set
		End Property
		<Description("Returns a Single cEmailType Item from tblEmailType ((tblEmailType table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), ForeignKeyTable("tblCaseEmail", "EmailTypeID", "tblCaseEmail", "EmailTypeID", ParentLink:=True, CascadeSave:=True), Bindable(False), ListBindable(False), Browsable(False), Category("ForeignKeyParent")> _
		Public Overridable Property ParentEmailType() As cEmailType
			Get
				Return _FKP_EmailType
			End Get
			Set(ByVal value As cEmailType)
				_FKP_EmailType = value
			End Set
		End Property

    'Getting Ready to Dispose
    'Dispose clean up code goes here.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		'Cleanup Parent pointers (Don't Actually Dispose of them, then just set it to nothing)
		_FKP_Case = Nothing
		_FKP_EmailType = Nothing

        ' Once cleared, GlobalClass returns the shared globals again.
        _GlobalClass = Nothing
	End Sub
End Class
