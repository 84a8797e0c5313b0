' Provides the base collection for escrow account rows. It loads rows by EscrowAccountID through a
' parameterized query and finds an item by that same key. Each instance can carry its own cGlobal
' and database, which take the place of the shared ones from CourtDataLayer.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
'''tblEscrowAccount table has no MS_Description Extended Property
''' </summary>
<Serializable(), System.ComponentModel.Description("Collection of cEscrowAccount objects for tblEscrowAccount Table - (tblEscrowAccount table has no MS_Description Extended Property)"), _
 FENRIZATableInfo("tblEscrowAccount", "(tblEscrowAccount table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.SharedRemoting, FENRIZATableInfo.eCollectionOrItem.Collection, _
 ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cEscrowAccount", CollectionClassName:="cEscrowAccounts", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
Public MustInherit Class cBaseEscrowAccounts
	Inherits FENRIZABaseClassCollection(Of cEscrowAccount)
    ''' <summary>
    ''' Holds a cGlobal only when it differs from the shared instance; while this is Nothing,
    ''' GlobalClass falls back to CourtDataLayer.GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
			If _GlobalClass IsNot Nothing Then Return _GlobalClass
			Return CourtDataLayer.GlobalsShared
        End Get
    End Property


	''' <summary>
	''' me constructor
	''' </summary>
	''' <remarks></remarks>
	Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
		' The shared instance is never stored, so passing Nothing or GlobalsShared gives the same
		' result: GlobalClass reads the shared object.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
		End If
		' The same rule applies to the database: _DB_ is assigned only for a non-null database
		' other than DataBaseShared.
		If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
		Init()
	End Sub

    ''' <summary>
    ''' me constructor
    ''' </summary>
    Sub New()
        Init()
    End Sub

    <System.ComponentModel.Category("IndexBasedLoadBy"), System.ComponentModel.Description("Load a collection based on the PK_tblEscrowAccount index on the EscrowAccountID column (PRIMARY KEY)"), IndexInfoItem("PK_tblEscrowAccount", "", True, True, True, "tblEscrowAccount", "EscrowAccountID")> _
    Public Overridable Function LoadByEscrowAccountID(ByVal pEscrowAccountID As Integer) As Integer
		'Declare the strSQL variable to hold the sql statement.
        Dim strSQL As String = "" _
           & "SELECT " & GetCSVListofDBFields() _
           & " FROM " & GetTableName _
           & " WITH (NOLOCK) WHERE EscrowAccountID = @EscrowAccountID"

	    ' The key travels as the @EscrowAccountID parameter instead of being joined into the SQL
	    ' text. The NOLOCK hint reads without shared locks.
	    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)
        cmd.Parameters.Add(_DB.Param("@EscrowAccountID", pEscrowAccountID))

		Dim iReturn As Integer = Load(cmd)
        cmd.Dispose()
		Return iReturn
    End Function

    <System.ComponentModel.Category("IndexBasedGetBy"), System.ComponentModel.Description("Get an object in this collection based on the PK_tblEscrowAccount index on the EscrowAccountID column (PRIMARY KEY)")> _
    Public Overridable Function GetByEscrowAccountID(ByVal pEscrowAccountID As Integer) As cEscrowAccount
        ' Finds the item by the EscrowAccountID field through GetItemByFieldValue; no SQL is built
        ' here.
        Return GetItemByFieldValue("EscrowAccountID", pEscrowAccountID)
    End Function

    ''' <summary>
    ''' Properly dispose of this object
    ''' </summary>
    ''' <param name="disposing"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
		' This is cleared after the base disposal, so GlobalClass reverts to the shared instance.
		_GlobalClass = Nothing
	End Sub

End Class
