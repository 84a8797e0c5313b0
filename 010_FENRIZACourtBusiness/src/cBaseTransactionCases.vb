Imports System.Threading

Imports FENRIZA.SharedRemoting.Attributes


''' <summary>Collection of cTransactionCase objects for tblTransactionCase Table - Stores case information for a transaction.</summary>
''' <remarks>Refer to cTransactionCase object for more information</remarks>
<Serializable(), FENRIZATableInfo("tblTransactionCase", "Stores case information for a transaction.", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cTransactionCase", CollectionClassName:="cTransactionCases", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cTransactionCase objects for tblTransactionCase Table - Stores case information for a transaction.")> _
Public MustInherit Class cBaseTransactionCases
    Inherits SharedRemoting.FENRIZABaseClassCollection(Of cTransactionCase)

#Region "Properites"
    'GlobalClass Property for referencing the user "object" (Instance of cGlobal)
    'when _GlobalClass field is Nothing then we want just a reference to our CourtDataLayer.GlobalsShared
    'instantiated instance.
    Protected _GlobalClass As cGlobal = Nothing
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' A disposed collection also lands here, because Dispose clears _GlobalClass and the
            ' property then hands back the shared instance instead of Nothing.
            If Not _GlobalClass Is Nothing Then Return _GlobalClass Else Return GlobalsShared
        End Get
    End Property

#End Region

#Region "FKP Items"
    Protected _FKP_Transaction As cTransaction = Nothing
#End Region

#Region "Constructors Etc..."
    ''' <summary>
    ''' Constructor takes in the global class and a FENRIZADataBase based class which instantiates this class and sets all defaults
    ''' </summary>
    ''' <param name="pGlobal">A valid cGlobal object instance (if set to NOTHING it assumes you mean to use GlobalShared)</param>
    ''' <param name="pDB">A valid FENRIZADataBase based object instance (if set to NOTHING it assumes you mean to use the same DB object from GlobalShared)</param>
    ''' <remarks>This constructor is keep for backwards compatibilty for existing object creation, you can just
    ''' create an instance of a collection, by user the cGlobal.GetNewCollection("cTransactionCases") call now which needs no assumptions about parameters
    ''' and this object is type indepedent (good if you plan on having generic object declarations and you just want to load collections in a Generic way, which
    ''' is what we do for generic database access)</remarks>
    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        'Only set these values IF we really have something to set them to
        'otherwise they are already set to GlobalShared and DataBaseShared
        If pGlobal IsNot Nothing AndAlso Not pGlobal Is GlobalsShared Then _GlobalClass = pGlobal
        ' Passing Nothing or the shared object leaves the field at its default. So a collection
        ' built either way behaves the same as one built with the parameterless constructor.
        If pDB IsNot Nothing AndAlso Not pDB Is DataBaseShared Then _DB_ = pDB

        ' Init runs only after the global and DB fields are settled, so anything it does sees the
        ' caller's choice rather than the defaults.
        Init()

    End Sub

    'NEW CONSTRUCTOR
    Public Sub New()
        ' Nothing is assigned to _GlobalClass here, so GlobalClass always resolves to
        ' GlobalsShared for collections built this way.
        MyBase.New()

        Init()

    End Sub

#End Region

#Region "Loads from Collection Class (All these LoadBy functions are auto-generated directly from indexes"

#Region "tblTransactionCase_PK tblTransactionCase"

    ''' <summary>Load a collection based on the PK_tblTransactionCase index on the TransactionCaseID column (PRIMARY KEY)</summary>
    ''' <returns>Number of objects created from this PK Based Load</returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Load a collection based on the PK_tblTransactionCase index on the TransactionCaseID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblTransactionCase", "", True, True, True, "tblTransactionCase", "TransactionCaseID")> _
    Public Overridable Function LoadByTransactionCaseID(ByVal pTransactionCaseID As Integer) As Integer
        ' WITH (NOLOCK) reads without taking shared locks, so rows from uncommitted transactions
        ' can be returned. The key travels as a parameter; only the field list and table name are
        ' concatenated in.
        Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE TransactionCaseID = @TransactionCaseID"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(SQL)
        cmd.Parameters.Add(_DB.Param("@TransactionCaseID", pTransactionCaseID))
        ' The result is the count Load reports for this command, so zero means no matching row was
        ' found.
        LoadByTransactionCaseID = Load(cmd)
        cmd.Dispose()
    End Function

#End Region

#Region "tblTransactionCase_Transactio_idx tblTransactionCase"

    ''' <summary>Load a collection based on the IX_tblTransactionCase_TransactionID index on the TransactionID column</summary>
    ''' <returns>Number of objects created from this IX Based Load</returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Load a collection based on the IX_tblTransactionCase_TransactionID index on the TransactionID column")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblTransactionCase_TransactionID", "", False, False, False, "tblTransactionCase", "TransactionID")> _
    Public Overridable Function LoadByTransactionID(ByVal pTransactionID As Integer) As Integer
        ' TransactionID is not unique in this index, so one transaction can load several records.
        Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE TransactionID = @TransactionID"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(SQL)
        cmd.Parameters.Add(_DB.Param("@TransactionID", pTransactionID))
        LoadByTransactionID = Load(cmd)
        cmd.Dispose()
    End Function

#End Region

#Region "tblTransactionCase_CaseID_idx tblTransactionCase"

    ''' <summary>Load a collection based on the IX_tblTransactionCase_CaseID index on the CaseID column</summary>
    ''' <returns>Number of objects created from this IX Based Load</returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Load a collection based on the IX_tblTransactionCase_CaseID index on the CaseID column")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblTransactionCase_CaseID", "", False, False, False, "tblTransactionCase", "CaseID")> _
    Public Overridable Function LoadByCaseID(ByVal pCaseID As Integer) As Integer
        ' CaseID is not unique in this index, so one case can load several records.
        Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE CaseID = @CaseID"
        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(SQL)
        cmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
        LoadByCaseID = Load(cmd)
        cmd.Dispose()
    End Function

#End Region

#End Region

#Region "tblTransactionCase_PK tblTransactionCase"

    ''' <summary>Get an object in this collection based on the PK_tblTransactionCase index on the TransactionCaseID column (PRIMARY KEY)</summary>
    ''' <returns>Reference to an object in the collection or NOTHING if not found</returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblTransactionCase index on the TransactionCaseID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByTransactionCaseID(ByVal pTransactionCaseID As Integer) As cTransactionCase
        ' This searches only records already loaded into this collection and never queries the
        ' database, so call a LoadBy first. DirectCast lets Nothing through but throws if the
        ' stored item is some other type.
        Return DirectCast(GetItemByFieldValue("TransactionCaseID", pTransactionCaseID), cTransactionCase)
    End Function

#End Region

#Region "tblTransactionCase_Transactio_idx tblTransactionCase"

    ''' <summary>Get an object in this collection based on the IX_tblTransactionCase_TransactionID index on the TransactionID column</summary>
    ''' <returns>Reference to an object in the collection or NOTHING if not found</returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblTransactionCase_TransactionID index on the TransactionID column")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByTransactionID(ByVal pTransactionID As Integer) As cTransactionCase
        ' Several loaded records can share one TransactionID, yet this returns a single object.
        ' Use it only where one match is enough.
        Return DirectCast(GetItemByFieldValue("TransactionID", pTransactionID), cTransactionCase)
    End Function

#End Region

#Region "tblTransactionCase_CaseID_idx tblTransactionCase"

    ''' <summary>Get an object in this collection based on the IX_tblTransactionCase_CaseID index on the CaseID column</summary>
    ''' <returns>Reference to an object in the collection or NOTHING if not found</returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblTransactionCase_CaseID index on the CaseID column")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseID(ByVal pCaseID As Integer) As cTransactionCase
        ' Several loaded records can share one CaseID, yet this returns a single object.
        Return DirectCast(GetItemByFieldValue("CaseID", pCaseID), cTransactionCase)
    End Function

#End Region

#Region "FK PARENT OBJECTS and COLLECTIONS"

#Region "tblTransaction"

        <System.ComponentModel.Description("Returns a Single cTransaction Item from tblTransaction (Stores Transaction information.   Any time motion is made in a GL it needs a transaction, if it goes to a customer it will contain a receipt number also.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
        <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblTransactionCase", "TransactionID", "tblTransactionCase", "TransactionID", ParentLink:=True, CascadeSave:=True)> _
        <System.ComponentModel.Browsable(False)> _
        <System.ComponentModel.ListBindable(False)> _
        <System.ComponentModel.Bindable(False)> _
        <System.ComponentModel.Category("ForeignKeyParent")> _
        Public Overridable Property ParentTransaction() As cTransaction
            Get
                ' Stays Nothing until a caller assigns a parent; no load in this class fills it.
                Return _FKP_Transaction
            End Get
            Set(ByVal value As cTransaction)
                _FKP_Transaction = value
            End Set
        End Property

#End Region

#End Region

#Region "Dispose Object"

    ''' <summary>
    ''' Override Dispose to really clean up thread managed objects in .NET (Peformance Call and Large Object/Collection Tuning Item)
    ''' </summary>
    ''' <param name="disposing">True if you are currently calling the objects dispose() function directly (False from Garbage Collector)</param>
    ''' <remarks>This can be skipped, for performance reasons.</remarks>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        ' The base dispose runs before the local references are cleared, so it can still reach
        ' them while it cleans up.
        MyBase.Dispose(disposing)
        ' Dropping the parent reference keeps this collection from holding the transaction object
        ' in memory after disposal.
        _FKP_Transaction = Nothing
        _GlobalClass = Nothing

    End Sub

#End Region

End Class
