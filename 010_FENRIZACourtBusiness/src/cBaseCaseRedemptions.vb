' Defines an abstract collection of case redemption records that can load rows from the database
' by primary key and find them among the items already loaded. The constructor stores a specific
' global class and database only when they differ from the shared instances, so the GlobalClass
' property falls back to the shared global whenever none was kept. LoadByCaseRedemptionID builds a
' parameterized SELECT and passes it to the inherited Load. GetByCaseRedemptionID only searches
' items already in the collection, so it finds nothing until a load has filled it. Parent case and
' party references are held as plain fields, and Dispose clears them along with the global
' pointer.
Imports System.Data.SqlTypes

''' <summary>
''' Stores data for case redemptions.
''' </summary>
''' <remarks>Collection of records in tblCaseRedemption Table</remarks>
<FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblCaseRedemption", "Stores data for case redemptions.", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.TableClass, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseRedemption", CollectionClassName:="cCaseRedemptions", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cCaseRedemption objects for tblCaseRedemption Table - Stores data for case redemptions.")> _
<Serializable()> _
Public MustInherit Class cBaseCaseRedemptions : Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cCaseRedemption)
    '***************************************************************************
    '
    '  Stores data for case redemptions.
    '  Inherits from FENRIZABaseClassCollection(Of cCaseRedemption)
    '
    '***************************************************************************

#Region " Class Level Declarations "
    ''' <summary>
    ''' Stays Nothing when the constructor gets Nothing or the shared global, which is what makes
    ''' GlobalClass return GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing    ' local reference to the Global Class, Nothing = use the default shared one

    ''' <summary>
    ''' Parent references stay Nothing unless assigned through ParentCase or ParentParty.
    ''' </summary>
    Protected _FKP_Case As cCase = Nothing
    Protected _FKP_Party As cParty = Nothing

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then Return _GlobalClass
            Return GlobalsShared
        End Get
    End Property
#End Region

#Region " Constructors "
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' The base constructor receives pDB whatever it is; whether _DB_ keeps its own reference
        ' is decided separately below.
        MyBase.New(pDB)
        'called by inheriting classes with specific global class to use for complex objects
        If pGlobal IsNot Nothing Then
            If pGlobal IsNot GlobalsShared Then    'do not set to GlobalsShared, keep this pointing to nothing in this case to save memory
                _GlobalClass = pGlobal
            End If
        End If
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB 'do not set _DB_ to DataBaseShared, leave _DB_ pointing to nothing in this case to save memory
        ' Init runs last, after _GlobalClass and _DB_ have been assigned.
        Init()
    End Sub

    ''' <summary>
    ''' Leaves _GlobalClass as Nothing, so GlobalClass resolves to GlobalsShared for collections
    ''' built this way.
    ''' </summary>
    Public Sub New()
        'called by base collection type when created from base collection class
        Init()
    End Sub
#End Region

#Region " Loads "

    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblCaseRedemption", "", True, True, True, "tblCaseRedemption", "CaseRedemptionID")> _
    <System.ComponentModel.Description("Load a collection based on the PK_tblCaseRedemption index on the CaseRedemptionID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCaseRedemptionID(ByVal pCaseRedemptionID As Integer) As Integer
        ' The column list and table name come from inherited helpers. NOLOCK lets SQL Server read
        ' without waiting on locks, so rows from uncommitted transactions may be returned. The ID
        ' goes in as a parameter instead of being concatenated into the text.
        Dim aSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK)" _
                & " WHERE CaseRedemptionID = @CaseRedemptionID"

        Dim aCMD As System.Data.Common.DbCommand = _DB.GetCommand(aSQL)
        aCMD.Parameters.Add(_DB.Param("@CaseRedemptionID", pCaseRedemptionID))
        ' Assigning to the function name instead of returning lets the command be disposed before
        ' the function exits; the result is whatever Integer Load reports.
        LoadByCaseRedemptionID = Load(aCMD)
        aCMD.Dispose()
        aCMD = Nothing
    End Function

    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblCaseRedemption index on the CaseRedemptionID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCaseRedemptionID(ByVal pCaseRedemptionID As Integer) As cCaseRedemption
        ' This is an in-memory LINQ scan with no database call. With duplicate IDs the first in
        ' collection order wins, and with no match it returns Nothing.
        Return (From O As cCaseRedemption In Me Where O.CaseRedemptionID = pCaseRedemptionID).FirstOrDefault
    End Function

#End Region

#Region " Public Properties - IEnumerables "
#End Region

#Region " Public Properties - Parents "
    <System.ComponentModel.Description("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseRedemption", "CaseID", "tblCaseRedemption", "CaseID", ParentLink:=True, CascadeSave:=True)> _
    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.ListBindable(False)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentCase() As cCase
        Get
            ' This is Nothing unless a caller assigned a parent, as the attribute description
            ' warns.
            Return _FKP_Case
        End Get
        Set(ByVal value As cCase)
            _FKP_Case = value
        End Set
    End Property

    <System.ComponentModel.Description("Returns a Single cParty Item from tblParty (Stores party information.  Parties refer to any individual, organization, entities, or angency used in the system.  Including Logins.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <FENRIZA.SharedRemoting.Attributes.ForeignKeyTable("tblCaseRedemption", "PartyID", "tblCaseRedemption", "PartyID", ParentLink:=True, CascadeSave:=True)> _
    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.ListBindable(False)> _
    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentParty() As cParty
        Get
            ' This is Nothing unless a caller assigned a parent through the setter.
            Return _FKP_Party
        End Get
        Set(ByVal value As cParty)
            _FKP_Party = value
        End Set
    End Property
#End Region

#Region " Public Methods "
#End Region

#Region " Internal Object Code "
    'any code to work on class objects internally

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base class is disposed first, then the local references are dropped so the parents
        ' and global are no longer held by this collection.
        MyBase.Dispose(disposing)
        _FKP_Case = Nothing
        _FKP_Party = Nothing
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
