' Holds record classes for NSF checks and stored items. cNSFChecks is a collection that can find a
' loaded check by its case fee ID, and cNSFCheck raises a Deleting event before it is deleted.
' cBaseStorageItems is an abstract collection of cStorageItem rows for tblStorageItem. Its LoadBy
' methods fill it from the database with a parameterized SELECT, and its GetBy methods search the
' rows already loaded. It keeps an optional per-instance global object that falls back to the
' shared one, plus parent references that Dispose releases.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

<Description("Stores information on NSF checks. - Collection of cNSFCheck objects for tblNSFCheck Table")> _
Public Class cNSFChecks
    Inherits cBaseNSFChecks

    Public Sub New(pDB As FENRIZA.SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE THIS CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Scans only the rows already loaded into this collection and makes no database query. It
    ''' returns the first check whose CaseFeeID equals pcfID, or Nothing when none matches or the
    ''' collection is empty.
    ''' </summary>
    Public Function GetByCaseFeeID(pcfID As Integer) As cNSFCheck
        For Each nRow As cNSFCheck In Me
            If nRow.CaseFeeID = pcfID Then
                Return nRow
            End If
        Next
        Return Nothing
    End Function
End Class

<Description("Stores information on NSF checks. - Individual Row Class for the tblNSFCheck Table")> _
Public Class cNSFCheck
    Inherits cBaseNSFCheck

    Public Sub New(pDB As FENRIZA.SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB, pGlobal)
    End Sub
    <Obsolete("DO NOT USE This CONSTRUCTOR DIRECTLY, doing so will cause it to fail on the web, use the parameterized one with New(_DB_,_GlobalClass) instead")>
    Public Sub New()
        MyBase.New()
    End Sub

    Public Event Deleting(sender As Object, e As EventArgs)
    Public Overrides Sub Delete(Optional bSave As Boolean = False)
        ' The event is raised before the base delete, so handlers still see the row intact.
        ' Handlers run synchronously, and if one throws, the exception propagates and
        ' MyBase.Delete is never reached.
        RaiseEvent Deleting(Me, EventArgs.Empty)

        ' bSave is passed through unchanged, so whether the delete is saved at once is left to the
        ' base class.
        MyBase.Delete(bSave)
    End Sub

End Class

<Serializable()> _
<FENRIZATableInfo("tblStorageItem", "Contains data about what items are/have been stored and where they reside.", _
    FENRIZATableInfo.eClassType.AppGen, FENRIZATableInfo.eCollectionOrItem.Only, _
    ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cStorageItem", CollectionClassName:="cStorageItems", _
    HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)>
<Description("Collection of cStorageItem objects for tblStorageItem Table - Contains data about what items are/have been stored and where they reside.")>
Public MustInherit Class cBaseStorageItems
    Inherits FENRIZABaseClassCollection(Of cStorageItem)

    'Standard Global Pointer
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' Parent references are only assigned through the ParentEvidence, ParentStorageContainer and
    ''' ParentCase setters. They stay Nothing until a caller sets them.
    ''' </summary>
    Protected _FKP_Evidence As cEvidence = Nothing
    Protected _FKP_StorageContainer As cStorageContainer = Nothing
    Protected _FKP_Case As cCase = Nothing

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' With no per-instance global, the shared global is returned, so this property never
            ' has to return Nothing because of the field alone.
            If _GlobalClass Is Nothing Then
                Return GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property


    ''' <summary>
    ''' Creates a new instance of the <see cref="cBaseStorageItems">Collection.
    ''' </summary>
    ''' <param name="pDB">Paramateter of type <see cref="FENRIZADataBase">DataBase.</param>
    ''' <param name="pGlobal">Paramateter of type <see cref="cGlobal">Global.</param>
    Public Sub New(pDB As FENRIZA.SharedRemoting.FENRIZADataBase, pGlobal As cGlobal)
        MyBase.New(pDB)
        ' pGlobal is stored only when it is non-null and differs from GlobalsShared. Passing
        ' GlobalsShared or Nothing leaves _GlobalClass empty, and GlobalClass then returns the
        ' shared object anyway.
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' _DB_ is replaced only for a non-null database other than the shared one. Otherwise
        ' whatever MyBase.New(pDB) set up is left in place.
        If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then
            _DB_ = pDB
        End If
        ' Init runs last, after the global and database fields are assigned, so it can rely on
        ' them.
        Init()
    End Sub
    ''' <summary>
    ''' Creates a new instance of the <see cref="cBaseStorageItems">Collection.
    ''' </summary>
    Public Sub New()
        ' This path keeps the base class defaults for the database and leaves _GlobalClass
        ' Nothing, so GlobalClass resolves to GlobalsShared.
        MyBase.New()
        Init()
    End Sub


    'Overloaded Load based on INDEX or STORED PROCEDURE
    '------------------------------------------------------------------------------------------------
    'Individual items will be accessed by the child classes in the other code module for this class
    '------------------------------------------------------------------------------------------------
    'PK_tblStorageItem is the Primary Key
    <IndexInfoItem("PK_tblStorageItem", "", True, True, True, "tblStorageItem", "StorageItemID")>
    <Description("Load a collection based on the PK_tblStorageItem index on the StorageItemID column (PRIMARY KEY)")> _
    <Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByStorageItemID(pStorageItemID As Integer) As Integer

        ' The column list and table name come from the class itself, while the key value travels
        ' only as the @StorageItemID parameter and never as SQL text. For example, pStorageItemID
        ' = 42 gives WHERE StorageItemID = @StorageItemID with @StorageItemID bound to 42.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & _
                " WITH (NOLOCK) WHERE StorageItemID = " & "@StorageItemID"

        Dim cmd As System.Data.common.dbcommand = _DB.GetCommand(strSQL)
        cmd.Parameters.Add(_DB.Param("@StorageItemID", pStorageItemID))
        ' Load fills this collection from the command and returns a count, which is passed back to
        ' the caller unchanged.
        Dim nReturn As Integer = Load(cmd)
        ' The command is disposed only after Load has finished reading from it.
        cmd.Dispose()
        Return nReturn

    End Function
    <IndexInfoItem("IX_tblStorageItem_StorageItemType", "", False, False, False, "tblStorageItem", "StorageItemTypeID")>
    <Description("Load a collection based on the IX_tblStorageItem_StorageItemType index on the StorageItemTypeID column")> _
    <Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByStorageItemTypeID(pStorageItemTypeID As Integer) As Integer

        ' Same pattern as LoadByStorageItemID, but several rows can share one StorageItemTypeID,
        ' so one call may load many items.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & _
                " WITH (NOLOCK) WHERE StorageItemTypeID = " & "@StorageItemTypeID"

        Dim cmd As System.Data.common.dbcommand = _DB.GetCommand(strSQL)
        cmd.Parameters.Add(_DB.Param("@StorageItemTypeID", pStorageItemTypeID))
        Dim nReturn As Integer = Load(cmd)
        cmd.Dispose()
        Return nReturn

    End Function
    <IndexInfoItem("IX_tblStorageItem_CaseID", "", False, False, False, "tblStorageItem", "CaseID")>
    <Description("Load a collection based on the IX_tblStorageItem_CaseID index on the CaseID column")> _
    <Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseID(pCaseID As Integer) As Integer

        ' Loads every stored item whose CaseID equals pCaseID, again passing the value only as a
        ' parameter.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & _
                " WITH (NOLOCK) WHERE CaseID = " & "@CaseID"

        Dim cmd As System.Data.common.dbcommand = _DB.GetCommand(strSQL)
        cmd.Parameters.Add(_DB.Param("@CaseID", pCaseID))
        Dim nReturn As Integer = Load(cmd)
        cmd.Dispose()
        Return nReturn

    End Function
    <IndexInfoItem("IX_tblStorageItem_EvidenceID", "", False, False, False, "tblStorageItem", "EvidenceID")>
    <Description("Load a collection based on the IX_tblStorageItem_EvidenceID index on the EvidenceID column")> _
    <Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByEvidenceID(pEvidenceID As Integer) As Integer

        ' Loads every stored item whose EvidenceID equals pEvidenceID; the parameter name must
        ' match the @EvidenceID placeholder in strSQL.
        Dim strSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & _
                " WITH (NOLOCK) WHERE EvidenceID = " & "@EvidenceID"

        Dim cmd As System.Data.common.dbcommand = _DB.GetCommand(strSQL)
        cmd.Parameters.Add(_DB.Param("@EvidenceID", pEvidenceID))
        Dim nReturn As Integer = Load(cmd)
        cmd.Dispose()
        Return nReturn

    End Function
    'GetBy based on an INDEX or STORED PROCEDURE
    '------------------------------------------
    <Description("Get an object in this collection based on the PK_tblStorageItem index on the StorageItemID column (PRIMARY KEY)")>
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetByStorageItemID(pStorageItemID As Integer) As cStorageItem

        ' The field name string must match the StorageItemID column name used in
        ' LoadByStorageItemID. The result may be Nothing.
        Return GetItemByFieldValue("StorageItemID", pStorageItemID)

    End Function
    <Description("Get an object in this collection based on the IX_tblStorageItem_StorageItemType index on the StorageItemTypeID column")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetByStorageItemTypeID(pStorageItemTypeID As Integer) As cStorageItem

        ' Searches only loaded rows and returns a single cStorageItem, even when several loaded
        ' rows share the type ID. Callers needing all of them must walk the collection.
        Return GetItemByFieldValue("StorageItemTypeID", pStorageItemTypeID)

    End Function
    <Description("Get an object in this collection based on the IX_tblStorageItem_CaseID index on the CaseID column")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseID(pCaseID As Integer) As cStorageItem

        ' As with the other GetBy methods, the "CaseID" string must match the column name used in
        ' LoadByCaseID for the lookup to find anything.
        Return GetItemByFieldValue("CaseID", pCaseID)

    End Function
    <Description("Get an object in this collection based on the IX_tblStorageItem_EvidenceID index on the EvidenceID column")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetByEvidenceID(pEvidenceID As Integer) As cStorageItem

        ' Returns one loaded item whose EvidenceID matches pEvidenceID, or whatever
        ' GetItemByFieldValue yields when none does.
        Return GetItemByFieldValue("EvidenceID", pEvidenceID)

    End Function
    '------------------------------------------------------------------------------------------------
    'Parent Properties
    '------------------------------------------------------------------------------------------------
#Region "Parent Properties"
    ''' <summary>
    ''' The getter and setter only read and write _FKP_Evidence. Setting the property does no
    ''' validation, loading or saving.
    ''' </summary>
    <Description("Returns a Single cEvidence Item from tblEvidence (Stores info about evidence that has been presented in court.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <ForeignKeyTable("tblStorageItem", "EvidenceID", "tblStorageItem", "EvidenceID", ParentLink:=True, CascadeSave:=True)> _
    <Bindable(False), ListBindable(False), Browsable(False)> _
    <Category("ForeignKeyParent")> _
    Public Overridable Property ParentEvidence() As cEvidence
        Get
            Return _FKP_Evidence
        End Get
        Set(ByVal value As cEvidence)
            _FKP_Evidence = value
        End Set
    End Property
    ''' <summary>
    ''' Like ParentEvidence, this property is a plain accessor over _FKP_StorageContainer.
    ''' </summary>
    <Description("Returns a Single cStorageContainer Item from tblStorageContainer (Stroes data about storage containers.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <ForeignKeyTable("tblStorageItem", "StorageContainerID", "tblStorageItem", "StorageContainerID", ParentLink:=True, CascadeSave:=True)> _
    <Bindable(False), ListBindable(False), Browsable(False)> _
    <Category("ForeignKeyParent")> _
    Public Overridable Property ParentStorageContainer() As cStorageContainer
        Get
            Return _FKP_StorageContainer
        End Get
        Set(ByVal value As cStorageContainer)
            _FKP_StorageContainer = value
        End Set
    End Property
    ''' <summary>
    ''' Like the other parent properties, this property is a plain accessor over _FKP_Case and stays
    ''' Nothing until assigned.
    ''' </summary>
    <Description("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <ForeignKeyTable("tblStorageItem", "CaseID", "tblStorageItem", "CaseID", ParentLink:=True, CascadeSave:=True)> _
        <Bindable(False), ListBindable(False), Browsable(False)> _
        <Category("ForeignKeyParent")> _
    Public Overridable Property ParentCase() As cCase
        Get
            Return _FKP_Case
        End Get
        Set(ByVal value As cCase)
            _FKP_Case = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' The base class disposes first. The parent and global references are cleared afterwards so
    ''' this collection no longer holds those objects.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)

        _FKP_Evidence = Nothing
        _FKP_StorageContainer = Nothing
        _FKP_Case = Nothing
        _GlobalClass = Nothing
    End Sub

End Class
