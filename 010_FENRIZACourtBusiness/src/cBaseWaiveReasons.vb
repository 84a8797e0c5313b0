' Holds waive-reason records from tblWaiveReason. It loads rows from the database by code or by
' primary key, then finds loaded items in memory. The constructor keeps a global or database only
' when it differs from the shared instance, and GlobalClass falls back to GlobalsShared otherwise.
' Each Load method builds a parameterized SELECT over the collection's field list and returns the
' result of the inherited Load. The GetBy methods search only items already in the collection, so
' a Load call has to come first.
Imports System
Imports System.Data
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports _DBINVALIDCOLUMNTYPEEXCEPTION_ = FENRIZA.SharedRemoting.FENRIZATypeNotSupportedException

<System.Serializable(), FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblWaiveReason", "Stores waive reasons and data concerning them.", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.AdminTable, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Collection, SingleClassName:="cWaiveReason", CollectionClassName:="cWaiveReasons", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False, ExcludeAudit:=False, ExcludeModify:=False)> _
<System.ComponentModel.Description("Collection of cWaiveReason objects for tblWaiveReason Table - Stores waive reasons and data concerning them.")> _
Public MustInherit Class cBaseWaiveReasons
	Inherits FENRIZABaseClassCollection(Of cWaiveReason)

#Region "Public Properties"

	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' A global passed as Nothing and one equal to GlobalsShared both end up here as GlobalsShared,
	''' because the field stays unset in either case.
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If _GlobalClass IsNot Nothing Then
				Return _GlobalClass
			Else
				Return GlobalsShared
			End If
		End Get
	End Property

#End Region

	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' An argument that is Nothing or is the shared instance leaves the field unset.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
		If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
		Init()
	End Sub
	Public Sub New()
		Init()
	End Sub

#Region "Base Indexed Query Loads"

	<System.ComponentModel.Category("IndexBasedLoadBy"), System.ComponentModel.Description("Load a collection based on the IX_tblWaiveReason_Code index on the Code column"), FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblWaiveReason_Code", "", False, False, False, "tblWaiveReason", "Code")>
	Public Overridable Function LoadByCode(ByVal pCode As String) As Integer
		Dim cmd As DbCommand
		' The code is passed as the @Code parameter instead of being joined into the SQL text.
		' NOLOCK reads without shared locks, so uncommitted rows can appear.
		Dim sql As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE Code = @Code"
		Dim ret As Integer
		cmd = _DB.GetCommand(sql)
		cmd.Parameters.Add(_DB.Param("@Code", pCode))
		ret = Me.Load(cmd)
		cmd.Dispose()
		Return ret
	End Function

	<System.ComponentModel.Category("IndexBasedLoadBy"), System.ComponentModel.Description("Load a collection based on the PK_tblWaiveReason index on the WaiveReasonID column (PRIMARY KEY)"), FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblWaiveReason", "", True, True, True, "tblWaiveReason", "WaiveReasonID")>
	Public Overridable Function LoadByWaiveReasonID(ByVal pWaiveReasonID As Int32) As Integer
		Dim cmd As DbCommand
		Dim sql As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE WaiveReasonID = @WaiveReasonID"
		Dim ret As Integer
		cmd = _DB.GetCommand(sql)
		cmd.Parameters.Add(_DB.Param("@WaiveReasonID", pWaiveReasonID))
		ret = Me.Load(cmd)
		cmd.Dispose()
		Return ret
	End Function

#End Region

#Region "Single Collection Object 'GetBy' methods"

	<System.ComponentModel.Category("IndexBasedGetBy"), System.ComponentModel.Description("Get an object in this collection based on the IX_tblWaiveReason_Code index on the Code column")> _
	Public Overridable Function GetByCode(ByVal pCode As String) As cWaiveReason
		' This returns Nothing when no loaded item matches. If several items share a code, the
		' first one in collection order is returned.
		Return Me.Where(Function(x) x.Code = pCode).FirstOrDefault()
	End Function

	<System.ComponentModel.Category("IndexBasedGetBy"), System.ComponentModel.Description("Get an object in this collection based on the PK_tblWaiveReason index on the WaiveReasonID column (PRIMARY KEY)")> _
	Public Overridable Function GetByWaiveReasonID(ByVal pWaiveReasonID As Int32) As cWaiveReason
		Return Me.Where(Function(x) x.WaiveReasonID = pWaiveReasonID).FirstOrDefault()
	End Function

#End Region

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		' The field is cleared after base disposal, so any later read of GlobalClass returns
		' GlobalsShared.
		_GlobalClass = Nothing
	End Sub

End Class
