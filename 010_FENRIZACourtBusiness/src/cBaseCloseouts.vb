' Base collection of closeout rows from the tblCloseout table, with one Load method and one Get
' method for each index on that table. Each LoadBy method builds a SELECT over the collection's
' database field list and table name, binds its arguments as parameters and hands the command to
' the inherited Load. The GetBy methods only search rows already in memory, so a LoadBy call must
' come first. The collection keeps its own global object and database only when they differ from
' the shared ones; otherwise it falls back to the shared ones.
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting

 

<Serializable()> _
<FENRIZATableInfo("tblCloseout", "Contains Information about daily Closeouts for a cashier", FENRIZATableInfo.eClassType.BaseClass, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCloseout", CollectionClassName:="cCloseouts", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cCloseout objects for tblCloseout Table - Contains Information about daily Closeouts for a cashier")> _
Public MustInherit Class cBaseCloseouts
    Inherits FENRIZABaseClassCollection(Of cCloseout)

#Region "Local Variables"
    ''' <summary>
    ''' Stays Nothing unless the constructor is given a global other than GlobalsShared, so the
    ''' GlobalClass property then returns the shared instance.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
#End Region

#Region "Properties"

    ''' <summary>
    ''' The global class for this collection, or the shared one if none was given
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' A private global wins; with none set, including after Dispose, the shared one is
            ' used.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

#End Region

#Region "Constructors and Init Methods"

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Storing only a non-shared global keeps the field Nothing in the common case, leaving
        ' GlobalClass to resolve to the shared instance each time it is read.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' The database goes to the base constructor in either case, but _DB_ is set only for a
        ' non-null database that differs from DataBaseShared.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Init runs last, after the global and database fields are assigned.
        Init()
    End Sub


    ''' <summary>
    ''' Default constructor
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub

#End Region

#Region "Load By Indexes"


    ''' <summary>
    ''' Records the primary key index name, table and column that this loader queries.
    ''' </summary>
    <IndexInfoItem("PK_tblCloseout", "", True, True, True, "tblCloseout", "CloseoutID")> _
    <System.ComponentModel.Description("Load a collection based on the PK_tblCloseout index on the CloseoutID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCloseoutID(ByVal pCloseoutID As Integer) As Integer
        ' The column list and table name are concatenated into the SQL, while the key value is
        ' bound as @CloseoutID. The SQL Server NOLOCK hint reads without taking shared locks, so
        ' uncommitted rows can be returned.
        Dim rSQL As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CloseoutID = @CloseoutID"
        Dim rCMD As System.Data.Common.DbCommand = _DB.GetCommand(rSQL)
        rCMD.Parameters.Add(_DB.Param("@CloseoutID", pCloseoutID))
        ' The function's result is whatever the inherited Load returns for this command.
        LoadByCloseoutID = Load(rCMD)
        ' The command is disposed once Load has used it.
        rCMD.Dispose()
    End Function


    <IndexInfoItem("IX_tblCloseout_CashierByUserID_CloseoutDate", "", False, False, False, "tblCloseout", "CashierByUserID,CloseoutDate")> _
    <System.ComponentModel.Description("Load a collection based on the IX_tblCloseout_CashierByUserID_CloseoutDate index on the CashierByUserID,CloseoutDate columns")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCashierByUserIDCloseoutDate(ByVal pCashierByUserID As Integer, ByVal pCloseoutDate As Date) As Integer
        ' Both columns must match exactly, so the date is compared with its time part included.
        Dim rSQL As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CashierByUserID = @CashierByUserID AND CloseoutDate = @CloseoutDate"
        Dim rCMD As System.Data.Common.DbCommand = _DB.GetCommand(rSQL)
        rCMD.Parameters.Add(_DB.Param("@CashierByUserID", pCashierByUserID))
        rCMD.Parameters.Add(_DB.Param("@CloseoutDate", pCloseoutDate))
        LoadByCashierByUserIDCloseoutDate = Load(rCMD)
        rCMD.Dispose()
    End Function


    <IndexInfoItem("IX_tblCloseout_CloseoutDate", "", False, False, False, "tblCloseout", "CloseoutDate")> _
    <System.ComponentModel.Description("Load a collection based on the IX_tblCloseout_CloseoutDate index on the CloseoutDate column")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCloseoutDate(ByVal pCloseoutDate As Date) As Integer
        ' Selects every closeout whose CloseoutDate equals the given value, including the time
        ' part.
        Dim rSQL As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CloseoutDate = @CloseoutDate"
        Dim rCMD As System.Data.Common.DbCommand = _DB.GetCommand(rSQL)
        rCMD.Parameters.Add(_DB.Param("@CloseoutDate", pCloseoutDate))
        LoadByCloseoutDate = Load(rCMD)
        rCMD.Dispose()
    End Function


    <IndexInfoItem("IX_tblCloseout_SupervisorUserID", "", False, False, False, "tblCloseout", "SupervisorUserID")> _
    <System.ComponentModel.Description("Load a collection based on the IX_tblCloseout_SupervisorUserID index on the SupervisorUserID column")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadBySupervisorUserID(ByVal pSupervisorUserID As Integer) As Integer
        ' Selects every closeout recorded under the given supervisor.
        Dim rSQL As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE SupervisorUserID = @SupervisorUserID"
        Dim rCMD As System.Data.Common.DbCommand = _DB.GetCommand(rSQL)
        rCMD.Parameters.Add(_DB.Param("@SupervisorUserID", pSupervisorUserID))
        LoadBySupervisorUserID = Load(rCMD)
        rCMD.Dispose()
    End Function



#End Region

#Region "Get By functions for Indexes"


    ''' <summary>
    ''' Get an object in this collection based on a valid index. This method does NOT load the collection, it search the current collection for the values
    ''' </summary>	
    ''' 
    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblCloseout index on the CloseoutID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
         Public Overridable Function GetByCloseoutID(ByVal pCloseoutID As Integer) As cCloseout
        ' Searches only the rows already loaded; nothing is read from the database.
        Return GetItemByFieldValue("CloseoutID", pCloseoutID)
    End Function


    ''' <summary>
    ''' Get an object in this collection based on a valid index. This method does NOT load the collection, it search the current collection for the values
    ''' </summary>	
    ''' 
    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCloseout_CashierByUserID_CloseoutDate index on the CashierByUserID,CloseoutDate columns")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCashierByUserIDCloseoutDate(ByVal pCashierByUserID As Integer, ByVal pCloseoutDate As Date) As cCloseout
        ' Small collections are scanned directly. For example, with 10 rows the loop compares each
        ' row's cashier and date, and with 25 or more rows the search is passed to the base
        ' multi-field lookup instead.
        If Count() < 25 Then
            For Each rObj As cCloseout In Me
                ' The first row that matches both values is returned, so duplicates after it are
                ' never reached.
                If rObj.CashierByUserID = pCashierByUserID AndAlso rObj.CloseoutDate = pCloseoutDate Then Return rObj
            Next
        Else
            ' The field names and values are matched by position, so both arrays must stay in the
            ' same order.
            Dim rFields As String() = New String() {"CashierByUserID", "CloseoutDate"}
            Dim rValues As Object() = New Object() {pCashierByUserID, pCloseoutDate}
            Return MyBase.GetItemByFieldsValues(rFields, rValues)
        End If
        ' Reached only when the direct scan finds no match.
        Return Nothing
    End Function


    ''' <summary>
    ''' Get an object in this collection based on a valid index. This method does NOT load the collection, it search the current collection for the values
    ''' </summary>	
    ''' 
    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCloseout_CloseoutDate index on the CloseoutDate column")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCloseoutDate(ByVal pCloseoutDate As Date) As cCloseout
        ' The CloseoutDate index is not unique, so this returns the single row that
        ' GetItemByFieldValue picks from what is loaded.
        Return GetItemByFieldValue("CloseoutDate", pCloseoutDate)
    End Function


    ''' <summary>
    ''' Get an object in this collection based on a valid index. This method does NOT load the collection, it search the current collection for the values
    ''' </summary>	
    ''' 
    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCloseout_SupervisorUserID index on the SupervisorUserID column")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetBySupervisorUserID(ByVal pSupervisorUserID As Integer) As cCloseout
        ' The supervisor index is not unique either, so only one matching loaded row comes back.
        Return GetItemByFieldValue("SupervisorUserID", pSupervisorUserID)
    End Function


#End Region


#Region "Overrides"

    ''' <summary>
    ''' Dispose of this collection object
    ''' </summary>
    ''' <param name="disposing"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' The reference is cleared after the base dispose, and any later read of GlobalClass
        ' returns GlobalsShared.
        _GlobalClass = Nothing
    End Sub


#End Region

End Class
