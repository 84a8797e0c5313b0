Imports System.Data.SqlClient
Imports System.Data.Common
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Base for one tblFeeGroupFee row. Every column property follows the same setter order:
''' compare, call ValueChanged, assign, then raise the event unless suppressed.
''' </summary>
<Serializable(), FENRIZATableInfo("tblFeeGroupFee", "Links multiple fees to a fee group.", FENRIZATableInfo.eClassType.BusinessClass, FENRIZATableInfo.eCollectionOrItem.Item, IsSettingsClass:=False, IsAdminClass:=True, SingleClassName:="cFeeGroupFee", CollectionClassName:="cFeeGroupFees", HasGlobalPointer:=True, ExcludeAudit:=False, ExcludeModify:=False), System.ComponentModel.Description("Links multiple fees to a fee group. - Individual Row Class for the tblFeeGroupFee Table"), System.ComponentModel.Category("Foreign Parents")> _
Public MustInherit Class cBaseFeeGroupFee
    Inherits FENRIZABaseClassItem

#Region "Declarations...."

#Region "VBFieldList"
    'Note: this code is automatically generated in frmMain... Do not attempt to modify this code directly 
    'Note: Instead modify the template: FENRIZACodeSmithTemplate_VBNet_dotNet 2.0_BasicCollections_edit.cst
    Protected _GlobalClass As cGlobal = Nothing

    'LOCAL MEMBER VARIABLES TO HOLD VALUES
    Protected _FeeGroupFeeID As Integer = Nothing
    ''' <summary>
    ''' Initializing with Nothing gives Integer fields 0 and Date fields Date.MinValue. A new
    ''' row therefore reports 0 for its keys and user IDs until data is loaded or assigned.
    ''' </summary>
    Protected _FeeGroupID As Integer = Nothing
    Protected _FeeID As Integer = Nothing
    Protected _CreateByUserID As Integer = Nothing
    ''' <summary>
    ''' Because Nothing means Date.MinValue here, an unset CreateDate compares equal to
    ''' Date.MinValue. Assigning Date.MinValue to a new row raises no change.
    ''' </summary>
    Protected _CreateDate As Date = Nothing
    Protected _ModifyByUserID As Integer = Nothing
    Protected _ModifyDate As Date = Nothing

#End Region 'VARIABLE DECLARATIONS

#Region "Field Changed Events... for modifying java script"

    <System.ComponentModel.Description("")> _
    <System.ComponentModel.Category("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", ColumnName:="FeeGroupFeeID")> _
    Public Overridable Property FeeGroupFeeID() As Integer
        Get
            Return _FeeGroupFeeID
        End Get

        Set(ByVal Value As Integer)
            ' Assigning the value the field already holds does nothing. ValueChanged is not
            ' called and no event is raised, so a reload with unchanged data leaves no change
            ' record.
            If _FeeGroupFeeID = Value Then Exit Property
            ' ValueChanged runs before the field is assigned, so it receives both the old and
            ' the new value. It runs even when _bSuppressDirty is set, and only the event
            ' below is suppressed.
            ValueChanged("FeeGroupFeeID", _FeeGroupFeeID, Value)

            ' The field is assigned before the event is raised, so handlers that read
            ' FeeGroupFeeID see the new value.
            _FeeGroupFeeID = Value

            ' While _bSuppressDirty is True the field still changes and ValueChanged is still
            ' called, but FeeGroupFeeIDChanged is not raised.
            If _bSuppressDirty = False Then
                RaiseEvent FeeGroupFeeIDChanged(Me, System.EventArgs.Empty)
            End If

        End Set
    End Property
    ''' <summary>
    ''' Event fired when the value in the FeeGroupFeeID changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the FeeGroupFeeID changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event FeeGroupFeeIDChanged As EventHandler

    <System.ComponentModel.Description("")> _
    <System.ComponentModel.Category("Database Fields")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", ColumnName:="FeeGroupID")> _
    Public Overridable Property FeeGroupID() As Integer
        Get
            Return _FeeGroupID
        End Get

        Set(ByVal Value As Integer)
            ' Same rule as FeeGroupFeeID: an unchanged value exits before ValueChanged or
            ' FeeGroupIDChanged.
            If _FeeGroupID = Value Then Exit Property
            ValueChanged("FeeGroupID", _FeeGroupID, Value)

            _FeeGroupID = Value

            If _bSuppressDirty = False Then
                RaiseEvent FeeGroupIDChanged(Me, System.EventArgs.Empty)
            End If

        End Set
    End Property
    ''' <summary>
    ''' Event fired when the value in the FeeGroupID changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the FeeGroupID changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event FeeGroupIDChanged As EventHandler

    <System.ComponentModel.Description("")> _
    <System.ComponentModel.Category("Database Fields")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", ColumnName:="FeeID")> _
    Public Overridable Property FeeID() As Integer
        Get
            Return _FeeID
        End Get

        Set(ByVal Value As Integer)
            ' Same rule as FeeGroupFeeID: an unchanged value exits before ValueChanged or
            ' FeeIDChanged.
            If _FeeID = Value Then Exit Property
            ValueChanged("FeeID", _FeeID, Value)

            _FeeID = Value

            If _bSuppressDirty = False Then
                RaiseEvent FeeIDChanged(Me, System.EventArgs.Empty)
            End If

        End Set
    End Property
    ''' <summary>
    ''' Event fired when the value in the FeeID changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the FeeID changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event FeeIDChanged As EventHandler

    ''' <summary>
    ''' User ID that created this record
    ''' </summary>
    <System.ComponentModel.Description("User ID that created this record")> _
    <System.ComponentModel.Category("Database Fields")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="User ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", ColumnName:="CreateByUserID")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get

        Set(ByVal Value As Integer)
            ' An unchanged user ID exits here, so neither ValueChanged nor
            ' CreateByUserIDChanged fires.
            If _CreateByUserID = Value Then Exit Property
            ValueChanged("CreateByUserID", _CreateByUserID, Value)

            _CreateByUserID = Value

            If _bSuppressDirty = False Then
                RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
            End If

        End Set
    End Property
    ''' <summary>
    ''' Event fired when the value in the CreateByUserID changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the CreateByUserID changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler

    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    <System.ComponentModel.Description("The date/time this record was created.")> _
    <System.ComponentModel.Category("Database Fields")> _
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", ColumnName:="CreateDate")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get

        Set(ByVal Value As Date)
            ' Dates are compared with =, so a value that differs only in its time part still
            ' counts as a change.
            If _CreateDate = Value Then Exit Property
            ValueChanged("CreateDate", _CreateDate, Value)

            _CreateDate = Value

            If _bSuppressDirty = False Then
                RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
            End If

        End Set
    End Property
    ''' <summary>
    ''' Event fired when the value in the CreateDate changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the CreateDate changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler

    ''' <summary>
    ''' User ID that last modified this record.
    ''' </summary>
    <System.ComponentModel.Description("User ID that last modified this record.")> _
    <System.ComponentModel.Category("Database Fields")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="User ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", ColumnName:="ModifyByUserID")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get

        Set(ByVal Value As Integer)
            ' An unchanged user ID exits here, so neither ValueChanged nor
            ' ModifyByUserIDChanged fires.
            If _ModifyByUserID = Value Then Exit Property
            ValueChanged("ModifyByUserID", _ModifyByUserID, Value)

            _ModifyByUserID = Value

            If _bSuppressDirty = False Then
                RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
            End If

        End Set
    End Property
    ''' <summary>
    ''' Event fired when the value in the ModifyByUserID changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ModifyByUserID changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler

    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    <System.ComponentModel.Description("The last date/time this record was modified.")> _
    <System.ComponentModel.Category("Database Fields")> _
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", ColumnName:="ModifyDate")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get

        Set(ByVal Value As Date)
            ' Dates are compared with =, so a value that differs only in its time part still
            ' counts as a change.
            If _ModifyDate = Value Then Exit Property
            ValueChanged("ModifyDate", _ModifyDate, Value)

            _ModifyDate = Value

            If _bSuppressDirty = False Then
                RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
            End If

        End Set
    End Property
    ''' <summary>
    ''' Event fired when the value in the ModifyDate changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ModifyDate changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler

#End Region 'FIELD CHANGED EVENTS
#End Region 'LOCAL ME

#Region "Constructors/Destructors"
#Region "New - Sub New..."

    '******************************************************************************
    'New - constructor.. sets the local database variable to the passed database 
    '
    'History:
    '       08/29/2006  - Upgraded to use FENRIZADataBase
    '       11/01/2006  - Added global object reference
    '
    '******************************************************************************
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        'NOTE: if no globals object or no database was passed, then use the base global and database objects
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        ' The override of _DB_ happens after MyBase.New(pDB) and only for a non-null database
        ' that differs from the shared one.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Init runs last, after the globals and database references have been settled.
        Init() 'SET THE TABLE INFORMATION
    End Sub
    '******************************************************************************
    'New - OLD constructor.. DO not use in new code
    '
    'History:
    '       08/29/2006  - Upgraded to use FENRIZADataBase
    '       11/01/2006  - Added global object reference
    '
    '******************************************************************************
    Public Sub New()
        ' With no arguments, _GlobalClass stays Nothing, so GlobalClass always returns
        ' CourtDataLayer.GlobalsShared for objects built this way.
        Init() 'SET THE TABLE INFORMATION
    End Sub

#End Region 'sub new
#Region "Dispose"
    '*********************************************************
    'Dispose 
    '   Cleanup any objects
    '
    'History:       08/18/2008 - Created
    '*********************************************************
    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
        ' The global reference is cleared after the base cleanup has run. From then on
        ' GlobalClass returns the shared globals object, not Nothing.
        _GlobalClass = Nothing
    End Sub
#End Region 'Dispose

#End Region 'constructor/destructor

#Region "Methods"

#Region "Init overridden"
    '******************************************************************************
    'Init
    ' initializes any variables for the this Class 
    '
    'History
    '       08/29/2006  - Upgraded to use FENRIZADataBase
    '******************************************************************************
    Public Overrides Sub Init()
        ' The base Init runs first, so setting _HasChildTable to False here overrides whatever
        ' the base set.
        MyBase.Init()
        _HasChildTable = False
    End Sub
#End Region 'INIT OVERRIDDEN
#Region "SetClassData"

#Region "ParentCollection"
    '******************************************************************************
    '
    ' Description: Parent Type Collection 
    ' 
    '  The following are derived from interface properties... Do not delete or modify any of the interface properties
    '  
    '****************************************************************************** 
    <System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False), System.ComponentModel.Description("Parent Type Collection, if Available")> _
    Public ReadOnly Overridable Property ParentFeeGroupFees() As cFeeGroupFees
        Get
            ' This exposes the base ParentCollection typed as cFeeGroupFees.
            Return ParentCollection
        End Get
    End Property
    'NOTE: this code is automatically generated in frmMain... Do not attempt to modify this code directly 
    'Note: Instead modify the template: FENRIZACodeSmithTemplate_VBNet_dotNet 2.0_BasicCollections_edit.cst
#End Region 'PARENT COLLECTION


#End Region 'SET CLASS DATA

#End Region 'METHODS

#Region "Properties"
    Public ReadOnly Property GlobalClass As cGlobal
        Get
            ' This never returns the private reference when it is Nothing. A caller gets the
            ' shared globals object instead, which may itself be Nothing if the shared object
            ' is unset.
            Return If(_GlobalClass IsNot Nothing, _GlobalClass, CourtDataLayer.GlobalsShared)
        End Get
    End Property

    '******************************************************************************
    'Public ID property overridden for this Class 
    '
    'History
    '       08/29/2006  - Upgraded to use FENRIZADataBase
    '******************************************************************************
    Public Overrides Property ID() As Integer
        'NOTE: this code is automatically generated in frmMain... Do not attempt to modify this code directly
        Get
            Return _FeeGroupFeeID
        End Get
        'NOTE: this code is automatically generated in frmMain... Do not attempt to modify this code directly
        Set(ByVal Value As Integer)
            _FeeGroupFeeID = Value
        End Set
    End Property 'ID

#End Region 'properties

End Class 'CBASEFEEGROUPFEE



'*****************************************************************************************************************************
'*****************************************************************************************************************************
'*****************************************************************************************************************************
'INSTANCE CLASS
<Serializable(), FENRIZATableInfo("tblFeeGroupFee", "Links multiple fees to a fee group.", FENRIZATableInfo.eClassType.BusinessClass, FENRIZATableInfo.eCollectionOrItem.Collection, SingleClassName:="cFeeGroupFee", CollectionClassName:="cFeeGroupFees", HasGlobalPointer:=True, IsSettingsClass:=False, IsAdminClass:=True, ExcludeAudit:=False, ExcludeModify:=False), System.ComponentModel.Description("Collection of cFeeGroupFee objects for tblFeeGroupFee Table - Links multiple fees to a fee group.")> _
Public MustInherit Class cBaseFeeGroupFees
    Inherits FENRIZABaseClassCollection(Of cFeeGroupFee)

#Region "Declarations...."

#Region "VBFieldList"
    'Note: this code is automatically generated in frmMain... Do not attempt to modify this code directly 
    'Note: Instead modify the template: FENRIZACodeSmithTemplate_VBNet_dotNet 2.0_BasicCollections_edit.cst
    Protected _GlobalClass As cGlobal = Nothing

#Region "FOREIGN PARENTS"
    ''' <summary>
    ''' These hold the parent fee and fee group only when the collection is loaded as a child.
    ''' They stay Nothing otherwise.
    ''' </summary>
    Protected _FKP_Fee As cFee = Nothing
    Protected _FKP_FeeGroup As cFeeGroup = Nothing

#End Region 'FOREIGN KEY PARENT TABLES
#End Region 'VARIABLE DECLARATIONS

#End Region 'VB FIELD LIST

#Region "Properties"
    Public ReadOnly Property GlobalClass As cGlobal
        Get
            ' Same fallback as on the row class: when no private globals object was kept, the
            ' shared one is returned.
            Return If(_GlobalClass IsNot Nothing, _GlobalClass, CourtDataLayer.GlobalsShared)
        End Get
    End Property

#End Region 'properties

#Region "Constructors"


    '******************************************************************************
    'New - constructor.. sets the local database variable to the passed database 
    '
    'History:
    '       08/29/2006  - Upgraded to use FENRIZADataBase
    '       11/01/2006  - Added global object reference
    '******************************************************************************
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        'NOTE: if no globals object or no database was passed, then use the base global and database objects
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Init runs after the globals and database references are settled.
        Init() 'SET THE TABLE INFORMATION
    End Sub
    '******************************************************************************
    'New - OLD constructor.. DO not use in new code
    '
    'History:
    '       08/29/2006  - Upgraded to use FENRIZADataBase
    '       11/01/2006  - Added global object reference
    '
    '******************************************************************************
    Public Sub New()
        ' No globals object is stored here, so GlobalClass returns the shared one.
        Init() 'SET THE TABLE INFORMATION
    End Sub


#End Region 'CONSTRUCTORS

#Region "Dispose"
    '*********************************************************
    'Dispose 
    '   Cleanup any objects
    '*********************************************************
    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
        ' The parent references are only dropped, not disposed. The cFee and cFeeGroup objects
        ' stay usable by anyone else holding them.
        _FKP_Fee = Nothing
        _FKP_FeeGroup = Nothing
        _GlobalClass = Nothing
    End Sub
#End Region 'Dispose

#Region "Methods"

#Region "OVERRIDES"
#Region "GetByFeeGroupFeeID"

    ''' <summary>
    ''' Get an object in this collection based on the passed in index fields
    ''' </summary>
    ''' <param name="pFeeGroupFeeID"></param>
    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblFeeGroupFee index on the FeeGroupFeeID column (PRIMARY KEY)")> _
    Public Overridable Function GetByFeeGroupFeeID(ByRef pFeeGroupFeeID As Integer) As cFeeGroupFee
        ' Searches the items already in this collection by the field named FeeGroupFeeID. It
        ' does not query the database, so call LoadByFeeGroupFeeID first.
        Return GetItemByFieldValue("FeeGroupFeeID", pFeeGroupFeeID)
    End Function
#End Region 'GET BY PRIMARY KEY ID


#End Region 'OVERRIDES

#Region "LoadBy"

#Region "LoadByFeeGroupFeeID... PK_tblFeeGroupFee"

    ''' <summary>
    ''' Load a collection based on the passed in index fields
    ''' </summary>
    ''' <param name="pFeeGroupFeeID"></param>
    <IndexInfoItem("PK_tblFeeGroupFee", "", True, True, True, "tblFeeGroupFee", "FeeGroupFeeID"), System.ComponentModel.Description("Load a collection based on the PK_tblFeeGroupFee index on the " & "FeeGroupFeeID" & " column (PRIMARY KEY)")> _
    Public Overridable Function LoadByFeeGroupFeeID(ByRef pFeeGroupFeeID As Integer) As Integer
        ' Builds the query from this class's own column list and table name. The key value
        ' travels as the @FeeGroupFeeID parameter rather than being joined into the SQL text,
        ' so the parameter name here must match the one added below.
        Dim l_sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WHERE FeeGroupFeeID = @FeeGroupFeeID"

        Dim rCMD As DbCommand = _DB.GetCommand(l_sSQL)
        Try

            rCMD.Parameters.Add(_DB.Param("@FeeGroupFeeID", pFeeGroupFeeID))

            ' The function returns whatever Load returns for this command. The command is disposed
            ' only after Load has finished with it, or has thrown.
            LoadByFeeGroupFeeID = Load(rCMD)

        Finally
            rCMD.Dispose()
        End Try
    End Function

#End Region 'LOAD BY FEE GROUP FEE ID... PK_TBLFEEGROUPFEE

#Region "SetClassData"
#End Region 'SET CLASS DATA

#End Region 'LOAD BY

#End Region 'METHODS

#Region "PROPERTIES"

#Region "Foreign Parents"
    <System.ComponentModel.Description("Returns a Single cFee Item from tblFee (Stores fee type information such as description and base fine amounts.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <ForeignKeyTable("tblFeeGroupFee", "FeeID", "tblFeeGroupFee", "FeeID", ParentLink:=True, CascadeSave:=False)> _
    <System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False)> _
    Public Overridable Property ParentFee() As cFee
        Get
            ' Returns only what was assigned through the setter. Nothing in this class fills
            ' it in.
            Return _FKP_Fee
        End Get
        Set(ByVal Value As cFee)
            _FKP_Fee = Value
        End Set
    End Property

    <System.ComponentModel.Description("Returns a Single cFeeGroup Item from tblFeeGroup (Fee group table to add multiple fee types to a case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <ForeignKeyTable("tblFeeGroupFee", "FeeGroupID", "tblFeeGroupFee", "FeeGroupID", ParentLink:=True, CascadeSave:=False)> _
    <System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False)> _
    Public Overridable Property ParentFeeGroup() As cFeeGroup
        Get
            ' Returns only what was assigned through the setter. Nothing in this class fills
            ' it in.
            Return _FKP_FeeGroup
        End Get
        Set(ByVal Value As cFeeGroup)
            _FKP_FeeGroup = Value
        End Set
    End Property
#End Region 'FOREIGN PARENTS

#End Region 'PROPERTIES
End Class 'CBASEFEEGROUPFEES
