' Provides a tblBank collection of cBank items with one primary-key load and one lookup.
' LoadByBankID builds a parameterized query over the class's field list and hands the command to
' the base Load. GetByBankID searches by the same BankID column through the base item search.
' GlobalClass falls back to GlobalsShared when no distinct global object was supplied.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<Serializable(), FENRIZATableInfo("tblBank", "Check accounts to Bank Link", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Cls, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.TypeClass, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cBank", CollectionClassName:="cBanks", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
<Description("Collection of cBank objects for tblBank Table - Check accounts to Bank Link")> _
Public MustInherit Class cBaseBanks
    Inherits FENRIZABaseClassCollection(Of cBank)

#Region "Local Class Parent Variable Declarations"
    Protected _GlobalClass As cGlobal = Nothing
#End Region

#Region "Parent Property GlobalClass"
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

#Region "Class Initialization Routines"

    ''' <summary>
    ''' Keeps pGlobal and pDB locally only when each is non-Nothing and not the shared instance,
    ''' then runs Init.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            Me._GlobalClass = pGlobal
        End If
        If Not pDB Is DataBaseShared AndAlso pDB IsNot Nothing Then
            MyBase._DB_ = pDB
        End If
        Me.Init()
    End Sub

    Public Sub New()
        ' the other way of class initialization
        Me.Init()
    End Sub

#End Region

#Region "Load Collection Routines based on indexes"

    ''' <summary>
    ''' Load a collection based on the PK_tblBank index on the BankID column (PRIMARY KEY)
    ''' </summary>
    <IndexInfoItem("PK_tblBank", "", True, True, True, "tblBank", "BankID")> _
    <Description("Load a collection based on the PK_tblBank index on the BankID column (PRIMARY KEY)")> _
    Public Overridable Function LoadByBankID(ByVal pBankID As Integer) As Integer
        ' The BankID value enters as the @BankID parameter, not as SQL text; only the field list
        ' and table name come from the class itself.
        Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WHERE BankID = @BankID"
        Dim cmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(strSQL)
        cmd.Parameters.Add(MyBase._DB.Param("@BankID", pBankID))
        ' The function returns whatever Load returns for this command, and the command is disposed
        ' once Load has finished with it.
        LoadByBankID = Me.Load(cmd)
        cmd.Dispose()
    End Function

#Region "GetBy... Functions"

    ''' <summary>
    ''' Get an object in this collection based on the PK_tblBank index on the BankID column (PRIMARY KEY)
    ''' </summary>
    <Description("Get an object in this collection based on the PK_tblBank index on the BankID column (PRIMARY KEY)")> _
    Public Overridable Function GetByBankID(ByVal pBankID As Integer) As cBank
        ' Uses the column name "BankID", which must stay in step with the WHERE clause in
        ' LoadByBankID for the pair to agree.
        GetByBankID = Me.GetItemByFieldValue("BankID", pBankID)
    End Function

#End Region
#End Region

#Region "IDisposable Method(s)"
    ''' <summary>
    ''' Disposes the base first, then clears the local global so GlobalClass falls back to
    ''' GlobalsShared.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' LOCAL OBJECT CLEANUP
        Me._GlobalClass = Nothing
    End Sub
#End Region

End Class  ' cBaseBanks
