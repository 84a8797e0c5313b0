Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Collection of cCaseChargeProbationDosage objects for the tblCaseChargeProbationDosage Table.
''' </summary>
<Serializable, _
 Description("Collection of cCaseChargeProbationDosage objects for tblCaseChargeProbationDosage Table"), _
 FENRIZATableInfo("tblCaseChargeProbationDosage", "tblCaseChargeProbationDosage", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseChargeProbationDosage", CollectionClassName:="cCaseChargeProbationDosages", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)>
Public MustInherit Class cBaseCaseChargeProbationDosages
	Inherits FENRIZABaseClassCollection(Of cCaseChargeProbationDosage)

	''' <summary>
	''' Holds a cGlobal only when the constructor gets one that is neither Nothing nor
	''' GlobalsShared; while it stays Nothing, GlobalClass falls back to the shared instance.
	''' </summary>
	Protected _GlobalClass As cGlobal = Nothing

#Region "Constructors and Disposers"

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' The database and the global settings are stored only when they differ from the shared
		' instances and are not Nothing, so passing the shared objects leaves both fields as they
		' were.
		If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then
			_GlobalClass = pGlobal
		End If
		If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then
			_DB_ = pDB
		End If
		' Init runs after both fields are set, so it can already use them.
		Init()
	End Sub

	''' <summary>
	''' Nothing is stored here, so GlobalClass returns GlobalsShared.
	''' </summary>
	Public Sub New()
		Init()
	End Sub

#End Region

#Region "Properties"

	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If Not _GlobalClass Is Nothing Then Return _GlobalClass
			Return GlobalsShared
		End Get
	End Property

#End Region

#Region "Load By Index Functions"

	<Description("Load a collection based on the CaseChargeProbationDosageID column"), _
	 Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByCaseChargeProbationDosageID(ByVal pCaseChargeProbationDosageID As Integer) As Integer
		' Only the ID is passed as a parameter; the column list and table name come from this
		' class. NOLOCK lets the read see rows that are not yet committed.
		Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields() & " " & _
													 "FROM " & Me.GetTableName & " WITH (NOLOCK) " & _
													 "WHERE CaseChargeProbationDosageID = @CaseChargeProbationDosageID"
		Dim dbCommand As DbCommand = _DB.GetCommand(strSQL)
		dbCommand.Parameters.Add(_DB.Param("@CaseChargeProbationDosageID", pCaseChargeProbationDosageID))
		LoadByCaseChargeProbationDosageID = Load(dbCommand)
		' Dispose runs only after Load has returned.
		dbCommand.Dispose()
	End Function

#End Region


#Region "Foreign Key Parent Properties"

	''' <summary>
	''' Set through ParentCaseCharge and cleared in Dispose.
	''' </summary>
	Protected _FKP_CaseCharge As cCaseCharge = Nothing

	<Description("Returns the single cCaseCharge this collection was loaded under; Nothing when it was not loaded as a child."), _
	 Browsable(False), Bindable(False), ListBindable(False), Category("ForeignKeyParent")> _
	Public Overridable Property ParentCaseCharge() As cCaseCharge
		Get
			Return Me._FKP_CaseCharge
		End Get
		Set(pValue As cCaseCharge)
			Me._FKP_CaseCharge = pValue
		End Set
	End Property

#End Region

#Region "GetBy Unique Index Functions"

	Public Overridable Function GetByCaseChargeProbationDosageID(ByVal pCaseChargeProbationDosageID As Integer) As cCaseChargeProbationDosage
		' The column is named by a string literal, so renaming CaseChargeProbationDosageID means
		' changing this text too.
		Return Me.GetItemByFieldValue("CaseChargeProbationDosageID", pCaseChargeProbationDosageID)
	End Function

#End Region

	Protected Overrides Sub Dispose(disposing As Boolean)
		MyBase.Dispose(disposing)
		' References are dropped after the base class has finished disposing.
		_FKP_CaseCharge = Nothing

		_GlobalClass = Nothing
	End Sub

End Class
