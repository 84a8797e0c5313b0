' Base collection of cCasePetitionCaseDocket items bound to tblCasePetitionCaseDocket. It offers a
' primary-key load that queries the database and a lookup over items already loaded. The
' constructor keeps a database and cGlobal only when they differ from CourtDataLayer's shared
' ones, so GlobalClass otherwise falls back to the shared globals. ParentCasePetition and
' ParentCaseDocket hold the owning parents when set, and Dispose drops them together with the
' globals after the base cleanup.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<Serializable()> _
<FENRIZATableInfo("tblCasePetitionCaseDocket", _
  "(tblCasePetitionCaseDocket table has no MS_Description Extended Property)", _
  FENRIZATableInfo.eClassType.cCasePetitionCaseDocket_Class, _
  FENRIZATableInfo.eCollectionOrItem.Collection, _
  ExcludeAudit:=False, _
  ExcludeModify:=False, _
  SingleClassName:="cCasePetitionCaseDocket", _
  CollectionClassName:="cCasePetitionCaseDockets", _
  HasGlobalPointer:=True, _
  IsAdminClass:=False, _
  IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cCasePetitionCaseDocket objects for tblCasePetitionCaseDocket Table - (tblCasePetitionCaseDocket table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseCasePetitionCaseDockets
	Inherits FENRIZABaseClassCollection(Of cCasePetitionCaseDocket)

	''' <summary>
	''' Stays Nothing when the constructor was given the shared globals or none, which makes
	''' GlobalClass read CourtDataLayer.GlobalsShared.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing
	Protected _FKP_CasePetition As cCasePetition = Nothing
	Protected _FKP_CaseDocket As cCaseDocket = Nothing

	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If _GlobalClass IsNot Nothing Then Return _GlobalClass
			' GlobalsShared is read on each call, so a later change to it is seen by collections
			' without their own cGlobal.
			Return Global.FENRIZA.Court.Business.CourtDataLayer.GlobalsShared
		End Get
	End Property

	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' Passing GlobalsShared or Nothing leaves _GlobalClass unset; only a distinct cGlobal is
		' kept.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot Global.FENRIZA.Court.Business.CourtDataLayer.GlobalsShared Then
			Me._GlobalClass = pGlobal
		End If
		' pDB replaces _DB_ only when it is neither Nothing nor DataBaseShared.
		If pDB IsNot Global.FENRIZA.Court.Business.CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
		' Init runs after the database and globals are chosen, so it sees them.
		Init()
	End Sub


	Public Sub New()
		' The base parameterless constructor runs implicitly before Init, and _GlobalClass stays
		' Nothing.
		Init()
	End Sub

#Region "    Overrides"

#End Region

#Region "   Utility Functions "

#Region "   Find Functions "

#Region "   Indexed Loads "

	<IndexInfoItem("PK_tblCasePetitionCaseDocket", "", True, True, True, _
	  "tblCasePetitionCaseDocket", "CasePetitionCaseDocketID")> _
	<System.ComponentModel.Description("Load a collection based on the PK_tblCasePetitionCaseDocket index on the CasePetitionCaseDocketID column (PRIMARY KEY)")> _
	<System.ComponentModel.Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCasePetitionCaseDocketID(ByVal pCasePetitionCaseDocketID As Integer) As Integer
		' E.g. key 42 runs SELECT <field list> FROM <table> WITH (NOLOCK) WHERE
		' CasePetitionCaseDocketID = @CasePetitionCaseDocketID with 42 bound; NOLOCK lets the read
		' proceed without waiting on locks, so it can see uncommitted rows.
		Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE " & "CasePetitionCaseDocketID = @CasePetitionCaseDocketID"
		Dim cmdSelect As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
		cmdSelect.Parameters.Add(_DB.Param("@CasePetitionCaseDocketID", pCasePetitionCaseDocketID))
		' Returns the count from Load; the command is disposed only after Load has finished with
		' it.
		Dim iCount As Integer = Me.Load(cmdSelect)
		cmdSelect.Dispose()
		Return iCount
	End Function

	<System.ComponentModel.Description("Get an object in this collection based on the PK_tblCasePetitionCaseDocket index on the CasePetitionCaseDocketID column (PRIMARY KEY)")> _
	<System.ComponentModel.Category("IndexBasedGetBy")> _
	Public Overridable Function GetByCasePetitionCaseDocketID(ByVal pCasePetitionCaseDocketID As Integer) As cCasePetitionCaseDocket
		' Searches only items already in the collection and never queries the database; gives
		' Nothing when none matches and the first one when several do.
		Dim oRet As cCasePetitionCaseDocket = Me.Where(Function(x) x.CasePetitionCaseDocketID = pCasePetitionCaseDocketID).FirstOrDefault()
		Return oRet
	End Function

#End Region

#End Region

#End Region

#Region "        Parent Properties"

	<ForeignKeyTable("tblCasePetitionCaseDocket", "CasePetitionID", "tblCasePetitionCaseDocket", "CasePetitionID", ParentLink:=True, CascadeSave:=True)> _
	<System.ComponentModel.Description("Returns a Single cCasePetition Item from tblCasePetition (Stores dates for filings (eg. AdoptionHearing, Judicial Review).) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
	<System.ComponentModel.Browsable(False)> _
	<System.ComponentModel.Bindable(False)> _
	<System.ComponentModel.ListBindable(False)> _
	<System.ComponentModel.Category("ForeignKeyParent")> _
	Public Overridable Property ParentCasePetition() As cCasePetition
		Get
			Return _FKP_CasePetition
		End Get
		Set(ByVal value As cCasePetition)
			' Only stores the reference; setting it loads nothing.
			_FKP_CasePetition = value
		End Set
	End Property

	<ForeignKeyTable("tblCasePetitionCaseDocket", "CaseDocketID", "tblCasePetitionCaseDocket", "CaseDocketID", ParentLink:=True, CascadeSave:=True)> _
	<System.ComponentModel.Description("Returns a Single cCaseDocket Item from tblCaseDocket (Links dockets to cases and stores other docket information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
	<System.ComponentModel.Browsable(False)> _
	<System.ComponentModel.Bindable(False)> _
	<System.ComponentModel.ListBindable(False)> _
	<System.ComponentModel.Category("ForeignKeyParent")> _
	Public Overridable Property ParentCaseDocket() As cCaseDocket
		Get
			Return _FKP_CaseDocket
		End Get
		Set(ByVal value As cCaseDocket)
			_FKP_CaseDocket = value
		End Set
	End Property


#End Region

	''' <summary>
	''' Disposes of the current object, DO NOT EVER call this directly, it is called by the Framework
	''' when you call .Dispose()
	''' </summary>
	''' <param name="disposing"></param>
	''' <remarks>MUST BE OVERRIDABLE, MUST HAVE the MyBase.Dispose(disposing) line in it or it kills the base dispose, 
	''' and all sorts of bad things can happen</remarks>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		' Parent and globals references are cleared after the base cleanup, so a disposed
		' collection keeps no reference to them.
		_FKP_CasePetition = Nothing
		_FKP_CaseDocket = Nothing
		_GlobalClass = Nothing
	End Sub

End Class
