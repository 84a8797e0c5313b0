' Serves as the abstract base collection of cBondType items mapped to tblBondType, with the table
' attribute describing the mapping. A constructor settles which global object and database the
' instance uses, then calls Init. Each LoadBy method queries the database by one column and fills
' the collection through the inherited Load. Each GetBy method searches only items already loaded,
' so a LoadBy call must come first. Dispose releases the base resources and then drops the
' instance-specific global.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<FENRIZATableInfo("tblBondType", "Holds list of Bond Types and information about the bondtypes.", _
    FENRIZATableInfo.eClassType.ParentClass, _
    FENRIZATableInfo.eCollectionOrItem.Collection, _
    ExcludeAudit:=False, ExcludeModify:=False, _
    SingleClassName:="cBondType", CollectionClassName:="cBondTypes", _
    HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
<System.Serializable()> _
<System.ComponentModel.Description("Collection of cBondType objects for tblBondType Table - Holds list of Bond Types and information about the bondtypes.")> _
Public MustInherit Class cBaseBondTypes
    Inherits FENRIZABaseClassCollection(Of cBondType)

    ''' <summary>
    ''' Get the global class property for this instance.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Returns the instance-specific global when one was stored, otherwise GlobalsShared, so
    ''' callers always get a global even when the constructor was given Nothing or the shared one.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If Not _GlobalClass Is Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        ' A global is stored only when it is non-null and differs from GlobalsShared; in either
        ' other case _GlobalClass stays Nothing and GlobalClass falls back to the shared global.
        If Not pGlobal Is Nothing Then
            If Not pGlobal Is GlobalsShared Then
                _GlobalClass = pGlobal
            End If
        End If

        ' The database goes into _DB_ only when it is neither DataBaseShared nor Nothing;
        ' otherwise nothing is assigned here.
        If Not pDB Is DataBaseShared Then
            If Not pDB Is Nothing Then
                _DB_ = pDB
            End If
        End If

        ' Init runs after the global and database have been chosen, so it sees the final values.
        Me.Init()
    End Sub
    Public Sub New()
        MyBase.New()
        Me.Init()
    End Sub
#Region " Table Loading "
    ''' <summary>
    ''' Load PK_tblBondType Index
    ''' PRIMARY KEY and a UNIQUE INDEX
    ''' NON-CLUSTERED
    ''' </summary>
    <System.ComponentModel.Description("Load a collection based on the PK_tblBondType index on the BondTypeID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    <IndexInfoItem("PK_tblBondType", "", True, True, True, "tblBondType", "BondTypeID")> _
    Public Overridable Function LoadByBondTypeID(ByVal pBondTypeID As Integer) As Integer
        ' The column list and table name come from the class, while the ID is sent as a parameter
        ' rather than joined into the text. WITH (NOLOCK) reads without shared locks, so rows
        ' written by uncommitted transactions can appear.
        Dim pSQL As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName() & " WITH (NOLOCK) WHERE BondTypeID = @BondTypeID"
        Dim pCmd As Common.DbCommand = _DB.GetCommand(pSQL)
        pCmd.Parameters.Add(_DB.Param("@BondTypeID", pBondTypeID))
        ' The value from Load is returned unchanged once the command has been disposed.
        Dim pR As Integer = Load(pCmd)
        pCmd.Dispose()
        Return pR
    End Function
    ''' <summary>
    ''' Load IX_BondTypeCode Index
    ''' NON-CLUSTERED
    ''' </summary>
    <System.ComponentModel.Description("Load a collection based on the IX_BondTypeCode index on the BondTypeCode column")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    <IndexInfoItem("IX_BondTypeCode", "", False, False, True, "tblBondType", "BondTypeCode")> _
    Public Overridable Function LoadByBondTypeCode(ByVal pBondTypeCode As String) As Integer
        ' The code allows more than one row to match the code, so the collection may receive
        ' several items.
        Dim pSQL As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName() & " WITH (NOLOCK) WHERE BondTypeCode = @BondTypeCode"
        Dim pCmd As Common.DbCommand = _DB.GetCommand(pSQL)
        pCmd.Parameters.Add(_DB.Param("@BondTypeCode", pBondTypeCode))
        Dim pR As Integer = Load(pCmd)
        pCmd.Dispose()
        Return pR
    End Function
    ''' <summary>
    ''' Load IX_CourtID_1 Index
    ''' NON-CLUSTERED
    ''' </summary>
    <System.ComponentModel.Description("Load a collection based on the IX_CourtID_1 index on the CourtID column")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    <IndexInfoItem("IX_CourtID_1", "", False, False, False, "tblBondType", "CourtID")> _
    Public Overridable Function LoadByCourtID(ByVal pCourtID As Integer) As Integer
        ' Loads every bond type row whose CourtID matches, so one call can fill the collection
        ' with all bond types for a court.
        Dim pSQL As String = "SELECT " & Me.GetCSVListofDBFields() & " FROM " & Me.GetTableName() & " WITH (NOLOCK) WHERE CourtID = @CourtID"
        Dim pCmd As Common.DbCommand = _DB.GetCommand(pSQL)
        pCmd.Parameters.Add(_DB.Param("@CourtID", pCourtID))
        Dim pR As Integer = Load(pCmd)
        pCmd.Dispose()
        Return pR
    End Function
#End Region
#Region " Table Get Single Item "
    ''' <summary>
    ''' Get By PK_tblBondType Index
    ''' PRIMARY KEY and a UNIQUE INDEX
    ''' NON-CLUSTERED
    ''' </summary>
    ''' <returns>cBondType</returns>
    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblBondType index on the BondTypeID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByBondTypeID(ByVal pBondTypeID As Integer) As cBondType
        ' Searches the items already in memory by the BondTypeID field and sends no query, so it
        ' finds only what an earlier Load brought in.
        Return Me.GetItemByFieldValue("BondTypeID", pBondTypeID)
    End Function
    ''' <summary>
    ''' Get By IX_BondTypeCode Index
    ''' NON-CLUSTERED
    ''' </summary>
    ''' <returns>cBondType</returns>
    <System.ComponentModel.Description("Get an object in this collection based on the IX_BondTypeCode index on the BondTypeCode column")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByBondTypeCode(ByVal pBondTypeCode As String) As cBondType
        ' Matches the BondTypeCode field among loaded items only, the same way GetByBondTypeID
        ' does.
        Return Me.GetItemByFieldValue("BondTypeCode", pBondTypeCode)
    End Function
#End Region
#Region " Standard Functions "
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Runs after the base dispose, so from then on GlobalClass returns GlobalsShared.
        _GlobalClass = Nothing
    End Sub
#End Region
End Class
