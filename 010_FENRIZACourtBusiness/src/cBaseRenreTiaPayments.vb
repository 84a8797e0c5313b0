' Provides a base collection of payment records for one table: it loads rows from the database by
' primary key and looks them up among items already in memory. The constructors keep a database or
' global object only when it differs from the shared one, then call Init. The LoadBy method builds
' a parameterized SELECT, passes the command to the inherited Load and disposes it. GetBy only
' searches what a prior load brought in.
Imports System.Data.Common
Imports System.ComponentModel

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<Serializable(), FENRIZATableInfo("tblRenreTiaPayment", "Payment Information for sales of RenreTia properties", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cRenreTiaPayment", CollectionClassName:="cRenreTiaPayments", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Description("Collection of cRenreTiaPayment objects for tblRenreTiaPayment Table - Payment Information for sales of RenreTia properties")> _
Public MustInherit Class cBaseRenreTiaPayments
	Inherits FENRIZABaseClassCollection(Of cRenreTiaPayment)


#Region " Class Level Variables and Properties "

	Protected _GlobalClass As cGlobal = Nothing
	''' <summary>
	''' When no distinct global was stored, this falls back to GlobalsShared, so it follows whatever
	''' the shared global currently is.
	''' </summary>
	Public ReadOnly Property GlobalClass() As cGlobal
		Get
			If _GlobalClass Is Nothing Then
				Return GlobalsShared
			End If
			Return _GlobalClass
		End Get
	End Property

#End Region

#Region " Constructors "

	Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)	'intitialize DB
		' Passing Nothing or the shared global leaves _GlobalClass empty, which keeps GlobalClass
		' tracking GlobalsShared.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
			_GlobalClass = pGlobal		'make this global point to the parameter pGlobal
		End If
		If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
			_DB_ = pDB
		End If
		Init()
	End Sub

	Public Sub New()
		MyBase.New()
		Init()
	End Sub

#End Region

#Region " Table Specific Select LoadBy's "

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' Load a collection based on the PK_tblRenreTiaPayment index on the RenreTiaPaymentID column (PRIMARY KEY)
	''' </summary>
	''' <param name="pRenreTiaPaymentID">Int32.</param>
	''' -----------------------------------------------------------------------------
	<IndexInfoItem("PK_tblRenreTiaPayment", "", True, True, True, "tblRenreTiaPayment", "RenreTiaPaymentID")> _
	<Description("Load a collection based on the PK_tblRenreTiaPayment index on the RenreTiaPaymentID column (PRIMARY KEY)"), _
	Category("IndexBasedLoadBy")> _
	Public Overridable Function LoadByRenreTiaPaymentID(ByVal pRenreTiaPaymentID As Int32) As Int32
		' NOLOCK lets the read skip shared locks, so it may see uncommitted rows. Because the
		' filter is on the primary key, at most one row matches.
		Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName() & " WITH (NOLOCK)" & _
			" WHERE RenreTiaPaymentID = @RenreTiaPaymentID"
		Dim cmd As DbCommand = _DB.GetCommand(sSQL)
		' The ID is sent as a parameter rather than joined into the SQL text.
		cmd.Parameters.Add(_DB.Param("@RenreTiaPaymentID", pRenreTiaPaymentID))
		' The count from Load is returned to the caller unchanged.
		Dim iReturn As Int32 = Load(cmd)	'Pass the Command Object to the load function
		cmd.Dispose()
		Return iReturn
	End Function

	''' -----------------------------------------------------------------------------
	''' <summary>
	''' GetBy an object based on the PK_tblRenreTiaPayment index on the RenreTiaPaymentID column (PRIMARY KEY)
	''' </summary>
	''' <param name="pRenreTiaPaymentID">Int32.</param>
	''' -----------------------------------------------------------------------------
	<Description("Get an object in this collection based on the PK_tblRenreTiaPayment index on the RenreTiaPaymentID column (PRIMARY KEY)"), _
	Category("IndexBasedGetBy")> _
	Public Overridable Function GetByRenreTiaPaymentID(ByVal pRenreTiaPaymentID As Int32) As cRenreTiaPayment
		' Only items already in the collection are searched. Nothing is returned when no item has
		' this ID.
		Return Me.Where(Function(x) (x.RenreTiaPaymentID = pRenreTiaPaymentID)).FirstOrDefault
	End Function

#End Region

#Region " Table Specific Properties and Methods "

#End Region

#Region "IDisposable Support"

	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		' Clearing the field makes GlobalClass return GlobalsShared from this point on.
		_GlobalClass = Nothing
	End Sub


#End Region

End Class
