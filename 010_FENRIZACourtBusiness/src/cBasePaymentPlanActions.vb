Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports System.Data.Common
Imports FENRIZA.SharedRemoting.Attributes
'''<summary>Collection of cPaymentPlanAction objects for tblPaymentPlanAction Table - Actions that can be performed on payment plans</summary>
<Serializable(), _
FENRIZATableInfo("tblPaymentPlanAction", "Actions that can be performed on payment plans", _
 FENRIZATableInfo.eClassType.Class, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, _
 SingleClassName:="cPaymentPlanAction", _
 CollectionClassName:="cPaymentPlanActions", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False), _
Description("Collection of cPaymentPlanAction objects for tblPaymentPlanAction Table - Actions that can be performed on payment plans")> _
Public MustInherit Class cBasePaymentPlanActions
	Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cPaymentPlanAction)

	' Used to store the instance of the cGlobal we were created with
	Protected _GlobalClass As Business.cGlobal = Nothing

	' Since we will always have cGlobal in scope this should NEVER be called
	' !!!!!BUT, just in case we will call instead to SharedCopy of _Global if it is
	Public ReadOnly Property GlobalClass() As Business.cGlobal
		Get
			' The constructor stores pGlobal only when it differs from GlobalsShared, so passing
			' Nothing or the shared instance both end up reading GlobalsShared here. After Dispose
			' this also returns GlobalsShared.
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			Else
				Return CourtDataLayer.GlobalsShared
			End If
		End Get
	End Property

	''' <summary>
	''' We need to ALWAYS have _GLOBAL as a constructor parameter due to the following:
	''' We don't always have access to the cGLOBALS._GLOBALInstance within a sessoion i.e. an eDocument connects
	''' with it's own DB connection --thus cGLOBALS is not kept in sync for that conenction
	''' That's one reason WHY I did not just use _GLOBAL as opposed to _GLOBALInstance...
	''' </summary>
	''' <param name="pDB">if pDB is BOTH cDatabase.SharedCopy AND FENRIZADataBase.SharedCopy ==> we have to use GLOBAL.DataBase which
	'''    is needed to be EXPLICTLY SET when changing sessions on the web</param>
	''' <param name="pGlobal"></param>
	''' <remarks></remarks>
	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As Business.cGlobal)
		' The base receives pDB first; _DB_ is replaced below only when pDB is neither Nothing nor
		' DataBaseShared, otherwise whatever the base constructor set stands.
		MyBase.New(pDB)
		'NOTE: VERY IMPORTANT... if you allow the pCollectionFilter to be used from somewhere other than ALoadAll(..)
		' you must ADD the additional code to allow for the proper setting of _GlobalClass as below, PLUS
		' you need to ADD THE ABILITY TO SUPPLY the pCollectionFilter to ALL c'tors!
		' NOTE: that I am explicitly NOT copying _GlobalInstance -- it will simply use the Shared instance of _GlobalInstance
		' so that it does not force you to send your _Global around  
		If (pGlobal IsNot Nothing) AndAlso (pGlobal IsNot CourtDataLayer.GlobalsShared) Then
			' When NOT passed no need to do anything as SharedCopy is default so we must only set if something OTHER than default
			_GlobalClass = pGlobal
		End If

		If (pDB IsNot CourtDataLayer.DataBaseShared) AndAlso (pDB IsNot Nothing) Then
			' If we pass FENRIZADataBase.SharedCopy we'll use default constructor (parameterless) else we use the supplied pDB
			' !!!REMEMBER if pDB is cDataBase.SharedCopy (not passed) above we will have used .GLOBALInstance._DB 
			'    which is the correct value to use when we do NOT care about the sessions cDatabase!
			_DB_ = pDB
		End If
		' Init runs after _GlobalClass and _DB_ are assigned, so it sees the supplied globals and
		' database.
		Init()
	End Sub

	''' <summary>
	''' PARAMETERLESS CONSTRUCTOR
	''' This constructor is made Obsolete as any time you pass null or nothing as the _Global we WILL NOT HIT this Parameterless c
	'''   which means some properties will be left in an UNINITIALIZED state.
	''' THIS PARAMETERLESS CONSTRUCTOR IS INVOKED BY NEW() BUT NOT BY NEW(PTGDATABASE.SharedCopy,NOTHING)
	''' </summary>
	''' <remarks></remarks>
	Public Sub New()
		MyBase.New()
		' This path never sets _GlobalClass, so GlobalClass always returns GlobalsShared for
		' instances built this way.
		Init()
	End Sub

	'************************************************************************************************************************************
	' % The methods with constant parameters are RARELY used as using them will generate more
	' inefficent code than hitting the cContextItems.GlobalPaymentPlanActions[0].CONSTATNT
	'************************************************************************************************************************************

	<IndexInfoItem("PK_tblPaymentPlanAction", "", TRUE, TRUE, TRUE, "tblPaymentPlanAction", "PaymentPlanActionID"), _
	Description("Load a collection based on the PK_tblPaymentPlanAction index on the PaymentPlanActionID column (PRIMARY KEY)"), _
	Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByPaymentPlanActionID(ByVal pPaymentPlanActionID As Integer) As Integer
		' Only the column list and table name from this class are concatenated; the ID goes in as
		' a parameter. NOLOCK lets the read return uncommitted rows instead of waiting on writers'
		' locks.
		Dim sSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE PaymentPlanActionID = @PaymentPlanActionID"
		Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
		cmd.Parameters.Add(_DB.Param("@PaymentPlanActionID", pPaymentPlanActionID))
		LoadByPaymentPlanActionID = Load(cmd)
		' The command is disposed only after Load has finished reading from it.
		cmd.Dispose()
	End Function

	<IndexInfoItem("IX_tblPaymentPlanAction_Action", "", FALSE, FALSE, FALSE, "tblPaymentPlanAction", "Action"), _
	Description("Load a collection based on the IX_tblPaymentPlanAction_Action index on the Action column"), _
	Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByAction(ByVal pAction As String) As Integer
		' Action is bound as a parameter, so quotes in pAction cannot alter the statement; the
		' same NOLOCK dirty-read behaviour applies.
		Dim sSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE Action = @Action"
		Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
		cmd.Parameters.Add(_DB.Param("@Action", pAction))
		LoadByAction = Load(cmd)
		cmd.Dispose()
	End Function

	'************************************************************************************************************************************
	' % The methods with constant parameters are RARELY used as using them will generate more
	' inefficent code than hitting the cContextItems.GlobalPaymentPlanActions[0].CONSTATNT
	'************************************************************************************************************************************

	<Description("Get an object in this collection based on the PK_tblPaymentPlanAction index on the PaymentPlanActionID column (PRIMARY KEY)"), _
	Category("IndexBasedGetBy")> _
	Public Overridable Function GetByPaymentPlanActionID(ByVal pPaymentPlanActionID As Integer) As cPaymentPlanAction
		Return Me.GetItemByFieldValue("PaymentPlanActionID", pPaymentPlanActionID)
	End Function

	<Description("Get an object in this collection based on the IX_tblPaymentPlanAction_Action index on the Action column"), _
	Category("IndexBasedGetBy")> _
	Public Overridable Function GetByAction(ByVal pAction As String) As cPaymentPlanAction
		Return Me.GetItemByFieldValue("Action", pAction)
	End Function

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		' Cleared after the base disposal, so GlobalClass then falls back to GlobalsShared instead
		' of holding the old instance.
		_GlobalClass = Nothing
	End Sub

End Class
