''' <summary>Collection of cCasebondForfeitureRealization objects for tblCasebondForfeitureRealization Table - Holds information about bond forfeiture realizations.</summary>
<Serializable()> _
<SharedRemoting.Attributes.FENRIZATableInfo("tblCasebondForfeitureRealization", "Holds information about bond forfeiture realizations.", SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Table, SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCasebondForfeitureRealization", CollectionClassName:="cCasebondForfeitureRealizations", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cCasebondForfeitureRealization objects for tblCasebondForfeitureRealization Table - Holds information about bond forfeiture realizations.")> _
Public MustInherit Class cBaseCasebondForfeitureRealizations
    Inherits SharedRemoting.FENRIZABaseClassCollection(Of cCaseBondForfeitureRealization)

    ''' <summary>Only feed a global pointer via constructor or property if different in some way than the Default global.</summary>
    Protected _GlobalClass As cGlobal
    ''' <summary>Returns the global class which was used to initialize this collection, unless it was specified via constructor.</summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The getter never returns a stored copy of the shared global. The constructor leaves
            ' _GlobalClass as Nothing when given GlobalsShared, so the fallback on the Else branch
            ' gives callers the same object either way.
            If _GlobalClass IsNot Nothing Then        'If the global pointer was fed via constructor or a property, then use it
                Return _GlobalClass
            Else                                        'Otherwise, use the default Global
                ' This is reached after the parameterless constructor, after a constructor that
                ' was passed Nothing or GlobalsShared, and after Dispose has cleared _GlobalClass.
                Return GlobalsShared
            End If
        End Get
    End Property

    ''' <summary>
    ''' Both arguments are optional in effect. Passing Nothing or the shared instances gives the
    ''' same result as the parameterless constructor, apart from MyBase.New(pDB) receiving pDB.
    ''' </summary>
    Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)    'Arguments define the Database and Global instances
        MyBase.New(pDB)
        ' Both references are cleared before Init runs, so Init and the GlobalClass getter start
        ' from the default state rather than from any earlier value.
        _GlobalClass = Nothing
        _FKP_CaseBond = Nothing
        ' Only a non-default global is stored. For example, New(db, GlobalsShared) leaves
        ' _GlobalClass as Nothing, yet GlobalClass still returns GlobalsShared through the
        ' fallback.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal               'Only feed and store it if it's different!
        ' _DB_ is assigned only for a non-Nothing database that differs from DataBaseShared.
        ' Otherwise whatever the base constructor set up is left untouched.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB                     'Only feed and store it if it's different!
        ' Init is called last, so it sees the database and global that were just chosen.
        Init()                                  'Do Initialization procedures
    End Sub

    ''' <summary>
    ''' Nothing is given to the base constructor here, so this path always relies on the shared
    ''' database and global.
    ''' </summary>
    Sub New()               'Default Database and global will be used
        _GlobalClass = Nothing
        _FKP_CaseBond = Nothing
        ' Init also runs on this path, so both constructors finish with the same initialization
        ' step.
        Init()                      'Do Initialization procedures
    End Sub

#Region " LoadByFunctions "

    <SharedRemoting.Attributes.IndexInfoItem("PK_tblCasebondForfeitureRealization", "", True, True, True, "tblCasebondForfeitureRealization", "CaseBondForfeitureRealizationID")> _
    <System.ComponentModel.Description("Load a collection based on the PK_tblCasebondForfeitureRealization index on the CaseBondForfeitureRealizationID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseBondForfeitureRealizationID(ByVal pCaseBondForfeitureRealizationID As Integer) As Integer
        ' The column list and table name come from the class itself. Only the key value enters the
        ' query, and it goes in as a named parameter. WITH (NOLOCK) lets SQL Server read without
        ' taking shared locks, so rows from uncommitted transactions can be returned.
        Dim sSQl As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseBondForfeitureRealizationID = @CaseBondForfeitureRealizationID"
        ' The command is built on _DB, the connection this collection uses, so a database given to
        ' the constructor is the one that gets queried.
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQl)
        ' The parameter name must match the @CaseBondForfeitureRealizationID placeholder in sSQl
        ' exactly, or the query fails to bind.
        cmd.Parameters.Add(_DB.Param("@CaseBondForfeitureRealizationID", pCaseBondForfeitureRealizationID))
        ' The Integer that Load returns for this command becomes the function's result.
        LoadByCaseBondForfeitureRealizationID = Load(cmd)
        ' The command is released only after Load has consumed it.
        cmd.Dispose()
    End Function

    <SharedRemoting.Attributes.IndexInfoItem("IX_tblCasebondForfeitureRealization_CaseBondID", "", False, False, False, "tblCasebondForfeitureRealization", "CaseBondID")> _
    <System.ComponentModel.Description("Load a collection based on the IX_tblCasebondForfeitureRealization_CaseBondID index on the CaseBondID column")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseBondID(ByVal pCaseBondID As Integer) As Integer
        ' This column carries a non-primary index, so one CaseBondID can match several rows. This
        ' is the query that fills the collection with every realization row for that bond.
        Dim sSQl As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseBondID = @CaseBondID"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQl)
        cmd.Parameters.Add(_DB.Param("@CaseBondID", pCaseBondID))
        ' The result from Load is passed straight through, the same way as in the primary-key
        ' loader.
        LoadByCaseBondID = Load(cmd)
        cmd.Dispose()
    End Function

    <SharedRemoting.Attributes.IndexInfoItem("IX_tblCasebondForfeitureRealization_RealizationDate", "", False, False, False, "tblCasebondForfeitureRealization", "RealizationDate")> _
    <System.ComponentModel.Description("Load a collection based on the IX_tblCasebondForfeitureRealization_RealizationDate index on the RealizationDate column")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByRealizationDate(ByVal pRealizationDate As Date) As Integer
        ' The whole Date value, including its time part, is sent as the parameter and compared
        ' with =. A date with a different time of day will not match.
        Dim sSQl As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE RealizationDate = @RealizationDate"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQl)
        cmd.Parameters.Add(_DB.Param("@RealizationDate", pRealizationDate))
        LoadByRealizationDate = Load(cmd)
        cmd.Dispose()
    End Function

    <SharedRemoting.Attributes.IndexInfoItem("IX_tblCasebondForfeitureRealization_ActualDate", "", False, False, False, "tblCasebondForfeitureRealization", "ActualDate")> _
    <System.ComponentModel.Description("Load a collection based on the IX_tblCasebondForfeitureRealization_ActualDate index on the ActualDate column")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByActualDate(ByVal pActualDate As Date) As Integer
        ' ActualDate is matched in the same way as RealizationDate: exact equality on the full
        ' Date value.
        Dim sSQl As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE ActualDate = @ActualDate"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQl)
        cmd.Parameters.Add(_DB.Param("@ActualDate", pActualDate))
        LoadByActualDate = Load(cmd)
        cmd.Dispose()
    End Function

    <SharedRemoting.Attributes.IndexInfoItem("IX_tblCasebondForfeitureRealization_BondTypeForfeitureRealizationScheduleID", "", False, False, False, "tblCasebondForfeitureRealization", "BondTypeForfeitureRealizationScheduleID")> _
    <System.ComponentModel.Description("Load a collection based on the IX_tblCasebondForfeitureRealization_BondTypeForfeitureRealizationScheduleID index on the BondTypeForfeitureRealizationScheduleID column")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByBondTypeForfeitureRealizationScheduleID(ByVal pBondTypeForfeitureRealizationScheduleID As Integer) As Integer
        ' This query filters on the schedule foreign key, so it returns all realization rows that
        ' point to one schedule.
        Dim sSQl As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE BondTypeForfeitureRealizationScheduleID = @BondTypeForfeitureRealizationScheduleID"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQl)
        cmd.Parameters.Add(_DB.Param("@BondTypeForfeitureRealizationScheduleID", pBondTypeForfeitureRealizationScheduleID))
        LoadByBondTypeForfeitureRealizationScheduleID = Load(cmd)
        cmd.Dispose()
    End Function

#End Region

#Region " GetByFunctions "

    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblCasebondForfeitureRealization index on the CaseBondForfeitureRealizationID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseBondForfeitureRealizationID(ByVal pCaseBondForfeitureRealizationID As Integer) As cCaseBondForfeitureRealization
        ' The lookup goes by column name as a string. Renaming the column means this literal must
        ' be changed by hand, because the compiler will not catch it.
        Return GetItemByFieldValue("CaseBondForfeitureRealizationID", pCaseBondForfeitureRealizationID)
    End Function
    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCasebondForfeitureRealization_CaseBondID index on the CaseBondID column")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseBondID(ByVal pCaseBondID As Integer) As cCaseBondForfeitureRealization
        ' CaseBondID is not unique, but this returns a single cCaseBondForfeitureRealization. Use
        ' LoadByCaseBondID and iterate when you need every row for a bond.
        Return GetItemByFieldValue("CaseBondID", pCaseBondID)
    End Function
    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCasebondForfeitureRealization_RealizationDate index on the RealizationDate column")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByRealizationDate(ByVal pRealizationDate As Date) As cCaseBondForfeitureRealization
        ' The Date is passed unchanged, so it carries the same exact-value matching as
        ' LoadByRealizationDate.
        Return GetItemByFieldValue("RealizationDate", pRealizationDate)
    End Function
    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCasebondForfeitureRealization_ActualDate index on the ActualDate column")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByActualDate(ByVal pActualDate As Date) As cCaseBondForfeitureRealization
        Return GetItemByFieldValue("ActualDate", pActualDate)
    End Function
    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblCasebondForfeitureRealization_BondTypeForfeitureRealizationScheduleID index on the BondTypeForfeitureRealizationScheduleID column")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByBondTypeForfeitureRealizationScheduleID(ByVal pBondTypeForfeitureRealizationScheduleID As Integer) As cCaseBondForfeitureRealization
        ' This follows the same pattern as the other GetBy functions, keyed on the schedule ID
        ' column name.
        Return GetItemByFieldValue("BondTypeForfeitureRealizationScheduleID", pBondTypeForfeitureRealizationScheduleID)
    End Function

#End Region

#Region " ForeignKey Properties "
    ''' <summary>
    ''' This is the backing field for ParentCaseBond. Both constructors and Dispose set it to
    ''' Nothing, so it holds a value only after ParentCaseBond is assigned.
    ''' </summary>
    Protected _FKP_CaseBond As cCaseBond
    ''' <summary>Returns a Single cCaseBond Item from tblCaseBond (Primary storage for Bonds, desptie the name there is no Bond table, this contains all bond related information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!</summary>
    <System.ComponentModel.Description("Returns a Single cCaseBond Item from tblCaseBond (Primary storage for Bonds, desptie the name there is no Bond table, this contains all bond related information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <SharedRemoting.Attributes.ForeignKeyTable("tblCasebondForfeitureRealization", "CaseBondID", "tblCasebondForfeitureRealization", "CaseBondID", ParentLink:=True, CascadeSave:=True)> _
    <System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentCaseBond() As cCaseBond
        Get
            ' The getter does no loading or lookup. It returns whatever was last assigned, which
            ' may be Nothing.
            Return _FKP_CaseBond
        End Get
        Set(ByVal Value As cCaseBond)
            ' The setter stores the reference as given and does not check that its CaseBondID
            ' matches the rows in this collection.
            _FKP_CaseBond = Value
        End Set
    End Property
#End Region

#Region " ProtectedSubs/Destructor "
    ''' <summary>
    ''' The base class disposes first, and only then are this class's own references dropped.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Clearing the parent reference stops a disposed collection from keeping its parent
        ' cCaseBond reachable.
        _FKP_CaseBond = Nothing
        _GlobalClass = Nothing      'Drop the reference so the Globals & DB does not persist
    End Sub
#End Region

End Class
