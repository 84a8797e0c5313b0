Imports System.Data.Common
Imports FENRIZA.Court.Constants
Imports FENRIZA.Court
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel


''' <summary><para>
''' Collection of cBondStatusBondAction objects for tblBondStatusBondAction
''' Holds data about what status a bond moves to when an action is performed on the bond
''' 
''' NOTICE: This is an AUTO-GENERATED file which is rebuilt on every successful compile of PowerTools
''' </para><remarks><para>
''' Use the following to Add a new Column to this table/class<code>
''' Table Definition
''' Name                    Data Type   Allow Nulls     Default Value   Identity Specification  Description
''' BondActionID            int         unchecked                                               Valid Values from tblBondAction 
''' BondStatusBondActionID  int         unchecked                       Identity(1,1)           Auto-Increment Primary Key 
''' BondTypeBondStatusID    int         unchecked                                               Foreign Key to tblBondTypeBondStatus BondTypeBondStatusID column index IX_tblBondStatusBondAction_BondTypeBondStatusID 
''' CreateDate              datetime    unchecked       (getdate())                             System Date this record was created/inserted     
''' CreateLoginName         varchar(100)    unchecked       (capital(user_name()))                  System Login name of user who created/inserted  this record 
''' ModifyDate              datetime    unchecked       (getdate())                             System Date this record was last modified   
''' ModifyLoginName         varchar(100)    unchecked       (capital(user_name()))                  System Login name of user who created/inserted  this record 
'''
''' Foreign Key Definition
'''     FK_tblBondStatusBondAction_tblBondTypeBondStatus    Parent Table: tblBondTypeBondStatus        Parent Table Alias FKP_BondTypeBondStatus
''' 
''' Properties Interface to add to cBaseBondStatusBondAction class (follows)
'''     Public Property BondActionID() As Integer
'''     Public Property BondStatusBondActionID() As Integer
'''         Get ' IMPORTANT: AutoNumber column, value is dynamic per user session
'''     Public Property BondTypeBondStatusID() As Integer
'''     Public Property CreateDate() As Date
'''     Public Property CreateLoginName() As String
'''     Public Property ModifyDate() As Date
'''     Public Property ModifyLoginName() As String
'''
''' Constants Interface to add to cBaseBondStatusBondAction class (follows)
'''     Const FLD_BONDACTIONID As String ="BondActionID"
'''     Const FLD_BONDSTATUSBONDACTIONID As String ="BondStatusBondActionID"
'''     Const FLD_BONDTYPEBONDSTATUSID As String ="BondTypeBondStatusID"
'''     Const FLD_CREATEDATE As String ="CreateDate"
'''     Const FLD_CREATELOGINNAME As String ="CreateLoginName"
'''     Const FLD_MODIFYDATE As String ="ModifyDate"
'''     Const FLD_MODIFYLOGINNAME As String ="ModifyLoginName"
''' 
''' </code>
''' </remarks></para></summary>
<Serializable()> _
<FENRIZATableInfo("tblBondStatusBondAction", _
    "Holds data about what status a bond moves to when an action is performed on the bond", , , _
    ExcludeAudit:=False, _
    ExcludeModify:=False, _
    SingleClassName:="cBondStatusBondAction", _
    CollectionClassName:="cBondStatusBondActions", _
    HasGlobalPointer:=True, _
    IsAdminClass:=True, _
    IsSettingsClass:=False _
)> _
<ComponentModel.Description("Collection of cBondStatusBondAction objects for tblBondStatusBondAction Table - Holds data about what status a bond moves to when an action is performed on the bond")> _
Public MustInherit Class cBaseBondStatusBondActions
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassCollection(Of cBondStatusBondAction)

    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Set only through ParentBondTypeBondStatus; nothing in this class fills it from the database.
    ''' </summary>
    Protected _FKP_BondTypeBondStatus As cBondTypeBondStatus = Nothing

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Returns the stored global when one was kept, otherwise GlobalsShared, so callers
            ' never need to test for Nothing themselves.
            Return If(_GlobalClass, GlobalsShared)
        End Get
    End Property

#Region " Constructors - NOTE: Global VS pDB passed in Notes"
    ''' <summary>
    ''' The passed in global and DB can be either or, not both (caller can choose which).
    ''' If Global is passed in that global's db is used.  If null is passed for pGlobal and a Valid DB connection 
    ''' is passed pDB that is used.  If GlobalC
    ''' 
    ''' NOTE: original const was protected, but we want flexibility to create instances of this class and use SQLs to 
    ''' populate the collection in some very specific cases like populating the BondIDs in the BondsVoid collection
    ''' by form from a LINQ query.
    ''' </summary>
    ''' <param name="pDB"></param>
    ''' <param name="pGlobal"> </param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, _
                    ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Only a global other than GlobalsShared is stored. Passing Nothing or the shared global
        ' leaves _GlobalClass empty, and GlobalClass then falls back to GlobalsShared.
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then
            _GlobalClass = pGlobal ' make sure we remember the global class passed in
        End If

        ' _DB_ is replaced only by a database other than the shared one. Passing Nothing or
        ' DataBaseShared leaves whatever MyBase.New set up.
        If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then
            _DB_ = pDB
        End If

        ' Init runs last, after the global and database have been stored.
        Init()
    End Sub

    ' NOTE: do not use this constructor unless you also use the InitClassVariables() sub
    Public Sub New()
        ' This path stores no global, so GlobalClass returns GlobalsShared until _GlobalClass is
        ' set some other way.
        MyBase.New()
        Init()
    End Sub

#End Region ' Constructors - NOTE: Global VS pDB passed in Notes

#Region "Virtual Properties and Methods"


#End Region ' Virtual Properties and Methods

#Region " Migrated Mixed Methods "

#Region " FIX THESE to be FENRIZA SharedRemoting 'AutoGen'"
#Region " ***** IndexInfo for PK_tblBondStatusBondAction *****"
    ''' <summary>
    ''' BondStatusBondActionID is the primary key, so this load yields at most one row. The return
    ''' value is whatever Load returns.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("PK_tblBondStatusBondAction", "", True, True, True, "tblBondStatusBondAction", "BondStatusBondActionID")> _
    <ComponentModel.Description("Load a collection based on the PK_tblBondStatusBondAction index on the BondStatusBondActionID column (PRIMARY KEY)")> _
    <ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByBondStatusBondActionID(ByVal pBondStatusBondActionID As Integer) As Integer
        ' WITH (NOLOCK) is a SQL Server hint that reads without shared locks. Rows from
        ' uncommitted transactions can be returned.
        Dim sSQL As String
        Dim cmd As DbCommand

        'Build SQL
        sSQL = "SELECT " & Me.GetCSVListofDBFields & _
                " FROM " & Me.GetTableName & " WITH (NOLOCK)" & _
                " WHERE BondStatusBondActionID = @BondStatusBondActionID"

        'Get command and add parameters
        cmd = _DB.GetCommand(sSQL)
        ' The key goes in as a parameter, not into the SQL text, so the statement text is the same
        ' for every key.
        cmd.Parameters.Add(_DB.Param("@BondStatusBondActionID", pBondStatusBondActionID))

        'Load the collection and return
        Try
            LoadByBondStatusBondActionID = Load(cmd)
        Finally
            ' The command is disposed only after Load has returned, so the result is taken first.
            cmd.Dispose()
        End Try
    End Function
#End Region ' ***** IndexInfo for PK_tblBondStatusBondAction *****

#Region " ***** IndexInfo for IX_tblBondStatusBondAction_BondActionID *****"
    ''' <summary>
    ''' The BondActionID index is not the key, so one action can load several records, one per
    ''' bond-type status it applies to.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.IndexInfoItem("IX_tblBondStatusBondAction_BondActionID", "", False, False, False, "tblBondStatusBondAction", "BondActionID")> _
    <ComponentModel.Description("Load a collection based on the IX_tblBondStatusBondAction_BondActionID index on the BondActionID column")> _
    <ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByBondActionID(ByVal pBondActionID As Integer) As Integer
        Dim sSQL As String
        Dim cmd As DbCommand

        'Build SQL
        sSQL = "SELECT " & Me.GetCSVListofDBFields & _
                " FROM " & Me.GetTableName & " WITH (NOLOCK)" & _
                " WHERE BondActionID = @BondActionID"

        'Get command and add parameters
        cmd = _DB.GetCommand(sSQL)
        ' Same parameter pattern as the key load, but several rows may come back.
        cmd.Parameters.Add(_DB.Param("@BondActionID", pBondActionID))

        'Load the collection and return
        Try
            LoadByBondActionID = Load(cmd)
        Finally
            cmd.Dispose()
        End Try
    End Function
#End Region ' ***** IndexInfo for IX_tblBondStatusBondAction_BondActionID *****

#Region " ***** IndexBasedGetBy *****"
    <ComponentModel.Description("Get an object in this collection based on the PK_tblBondStatusBondAction index on the BondStatusBondActionID column (PRIMARY KEY)")> _
    <ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByBondStatusBondActionID(ByVal pBondStatusBondActionID As Integer) As cBondStatusBondAction
        ' The field name must match the column name exactly, because the lookup is by name.
        Return GetItemByFieldValue("BondStatusBondActionID", pBondStatusBondActionID)
    End Function

    <ComponentModel.Description("Get an object in this collection based on the IX_tblBondStatusBondAction_BondActionID index on the BondActionID column")> _
    <ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByBondActionID(ByVal pBondActionID As Integer) As cBondStatusBondAction
        ' Several loaded records can share a BondActionID, yet only one object is returned. Use
        ' the collection itself when every match is needed.
        Return GetItemByFieldValue("BondActionID", pBondActionID)
    End Function
#End Region ' ***** IndexBasedGetBy *****
#End Region ' FIX THESE to be FENRIZA SharedRemoting 'AutoGen'

#End Region ' Migrated Mixed Methods - Complete

#Region " Migrated Methods - Source Table: tblBondStatusBondAction Destination Class: cBondStatusBondAction"

#End Region ' Migrated Methods - Source Table: tblBondStatusBondAction Destination Class: cBondStatusBondAction


#Region " Parent ForeignKeyParent - cBondTypeBondStatus for FK FK_tblBondStatusBondAction_tblBondTypeBondStatus"
    ''' <summary>
    ''' Holds data relating bond types to bond statuses per court type.) based on the parent loaded from this
    ''' Collection on the column BondTypeBondStatusID.  Will be nothing if not loaded as a child!
    ''' </summary>
    ''' <remarks>This is an AUTO-GENERATED PROPERTY which is rebuilt every time PowerTools is compiled</remarks>
    ''' <value>The parent loaded by this collection</value>
    ''' <returns>cBondTypeBondStatus</returns>
    <ForeignKeyTable("tblBondStatusBondAction", "BondTypeBondStatusID", "tblBondStatusBondAction", _
                        "BondTypeBondStatusID", ParentLink:=True, CascadeSave:=True)> _
    <ComponentModel.Description("Returns a Single cBondTypeBondStatus Item from tblBondTypeBondStatus " & _
                "(Holds data relating bond types to bond statuses per court type.) " & _
                "based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <ComponentModel.Bindable(False)> _
    <ComponentModel.ListBindable(False)> _
    <ComponentModel.Browsable(False)> _
    <ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentBondTypeBondStatus As cBondTypeBondStatus
        Get
            Return _FKP_BondTypeBondStatus
        End Get
        Set(value As cBondTypeBondStatus)
            ' Whatever object is assigned here is kept until Dispose clears it, with no check
            ' against the BondTypeBondStatusID values of the loaded records.
            _FKP_BondTypeBondStatus = value
        End Set
    End Property
#End Region ' END Parent ForeignKeyParent - cBondTypeBondStatus for FK FK_tblBondStatusBondAction_tblBondTypeBondStatus

#Region " IDisposeable "
    ''' <summary>IDisposable dispose pattern method</summary>
    ''' <param name="disposing"></param>
    ''' <remarks>IDispose dispose pattern method</remarks>
    Protected Overrides Sub Dispose(disposing As Boolean)
        ' The base class is disposed first, then the local references are dropped.
        MyBase.Dispose(disposing)

        _FKP_BondTypeBondStatus = Nothing
        ' Once this is cleared, GlobalClass returns GlobalsShared again, not the global passed to
        ' the constructor.
        _GlobalClass = Nothing
    End Sub
#End Region ' IDisposeable

End Class
