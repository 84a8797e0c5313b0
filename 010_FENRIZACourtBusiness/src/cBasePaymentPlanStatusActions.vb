Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel

#Region "PaymentPlanStatusActions Collection Class - Generated from Table: tblPaymentPlanStatusAction - payment plan statuses and what actions can be performed on them" '=========================================================================================

#Region "cPaymentPlanStatusActions - Generated from Table: tblPaymentPlanStatusAction - payment plan statuses and what actions can be performed on them"

'***************************************************************************************************************************************
'* cPaymentPlanStatusActions - Collection of cPaymentPlanStatusAction objects for tblPaymentPlanStatusAction Table - payment plan statuses and what actions can be performed on them
'* 
'* Implements a strongly typed collection of cPaymentPlanStatusAction objects based on the CollectionBaseClass. Adds a reference to the 
'* main database object, and implements the constructors, as well as the base methods to add/remove items from the internal collection.
'*
'* Generics are used to get a strongly typed collection that uses the cPaymentPlanStatusAction Item Class, but that inherits from FENRIZABaseClassCollection.
'*
'* (Generated 10/02/2019)
'*
'* Added new collection method to load based on DB column PaymentplanActionID
'***************************************************************************************************************************************
<Serializable()> _
<FENRIZATableInfo("tblPaymentPlanStatusAction", "payment plan statuses and what actions can be performed ", FENRIZATableInfo.eClassType.CollectionBase, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cPaymentPlanStatusAction", CollectionClassName:="cPaymentPlanStatusActions", HasGlobalPointer:=True, IsAdminClass:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cPaymentPlanStatusAction objects for tblPaymentPlanStatusAction Table - payment plan statuses and what actions can be performed ")> _
Public MustInherit Class cBasePaymentPlanStatusActions
    Inherits FENRIZABaseClassCollection(Of cPaymentPlanStatusAction)

#Region "Class Variables for this Class"
    '**********************************
    ' Private variables for properties
    '**********************************
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' This is resolved on every read, not cached. While _GlobalClass is Nothing, each call
    ''' returns whatever CourtDataLayer.GlobalsShared holds at that moment. After Dispose clears
    ''' the field, this falls back to the shared instance again.
    ''' </summary>
    Public ReadOnly Property GlobalClass As cGlobal
        Get
            'Global Link to the main Database Class
            If _GlobalClass Is Nothing Then
                'use the link to the DB in the Global Class that will be filled in later            
                Return CourtDataLayer.GlobalsShared
            Else
                'use link specific to this object, won't need to change since not loaded by External DB Class, but by the user coding.
                Return _GlobalClass
            End If
        End Get
    End Property
    ''' <summary>
    ''' This is set only through ParentPaymentPlanStatus and cleared in Dispose.
    ''' </summary>
    Protected _FKP_PaymentPlanStatus As cPaymentPlanStatus = Nothing
#End Region 'Class Variables

#Region "Constructors"
    '===================================================
    ' Overloaded Constructors - provides extra features 
    '===================================================
    Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)                        'don't forget call to MyBase New
        ' pGlobal is stored only when it is a distinct object. Passing Nothing or the shared
        ' instance leaves _GlobalClass empty, so GlobalClass keeps following
        ' CourtDataLayer.GlobalsShared even if that instance is replaced later.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
        Else
            'leave it linked to the one in the DB until the DB Class gets loaded later, will create a link at that time
            'this prevents recursion
        End If
        ' The database passed in is kept only when it is not Nothing and not the shared
        ' database. Otherwise the connection set up by the base constructor stays in place.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB Is Nothing = False Then          'use database passed in.
            _DB_ = pDB
        End If
        ' Init runs last, so it sees _GlobalClass and _DB_ already assigned by the checks
        ' above.
        Init()
    End Sub
    Sub New()                       'default constructor
        ' No database is passed here. The LoadBy methods depend on whatever connection the
        ' base class and Init provide.
        MyBase.New()                        'CHG06 don't forget call to MyBase New to copy collection class initialization, in this case only to reset the collection
        ' this one shouldn't be used - will not have access to a database, so just have it set it up
        Init()
    End Sub
#End Region 'Constructors

#Region "Collection Class Methods - Load By Index Methods, Get By Method, Add Item, ..."

#Region "Collection Class Methods: Load by index, get by index value, and add item methods"

    '=======================================================================================================
    ' Index Based Collection Class methods customized for using the database table PK or Indexes - generated
    '=======================================================================================================
#Region "Index: PK_tblPaymentPlanStatusAction, Columns: PaymentPlanStatusActionID "
    '***********************************************************************************
    'Index Based Collection Class methods customized for using the PK_tblPaymentPlanStatusAction index, this is a primary key
    '  Index on table tblPaymentPlanStatusAction, Columns: (PaymentPlanStatusActionID)
    '
    '  Parameter(s): pPaymentPlanStatusActionID - Integer
    '
    '  Returns: The number of records loaded in the collection if successful or -1 if error
    '***********************************************************************************
    '''<exclude />
    <IndexInfoItem("PK_tblPaymentPlanStatusAction", "", bPrimaryKey:=True, bUnique:=True, bAutoIncrement:=True, sTableName:="tblPaymentPlanStatusAction", sFieldList:="PaymentPlanStatusActionID")> _
    <System.ComponentModel.Description("Load a collection based on the PK_tblPaymentPlanStatusAction index on the PaymentPlanStatusActionID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByPaymentPlanStatusActionID(ByVal pPaymentPlanStatusActionID As Integer) As Integer
        ' Only the column list and table name come from the class metadata and are joined into
        ' the text. The key value always travels as a parameter. WITH (NOLOCK) is a SQL Server
        ' table hint: the read takes no shared locks and can return rows from transactions
        ' that are not yet committed.
        Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & GetTableName & " WITH (NOLOCK) WHERE PaymentPlanStatusActionID = @PaymentPlanStatusActionID"

        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)

        'Create Parameters and add them to the command object
        cmd.Parameters.Add(_DB.Param("@PaymentPlanStatusActionID", pPaymentPlanStatusActionID))     'this is a primary key!

        ' The result is captured before the command is disposed, so the count (or -1 on error)
        ' is still returned afterwards.
        Dim iRes As Integer = Load(cmd)
        ' The command is released here only after Load returns normally.
        cmd.Dispose()
        Return iRes
    End Function
#End Region

#Region "Index: IX_tblPaymentPlanStatusAction_PaymentPlanStatusID, Columns: PaymentPlanStatusID "
    '***********************************************************************************
    'Index Based Collection Class methods customized for using the IX_tblPaymentPlanStatusAction_PaymentPlanStatusID index
    '  Index on table tblPaymentPlanStatusAction, Columns: (PaymentPlanStatusID)
    '
    '  Parameter(s): pPaymentPlanStatusID - Integer
    '
    '  Returns: The number of records loaded in the collection if successful or -1 if error
    '***********************************************************************************
    '''<exclude />
    <IndexInfoItem("IX_tblPaymentPlanStatusAction_PaymentPlanStatusID", "", bPrimaryKey:=False, bUnique:=False, bAutoIncrement:=False, sTableName:="tblPaymentPlanStatusAction", sFieldList:="PaymentPlanStatusID")> _
    <System.ComponentModel.Description("Load a collection based on the IX_tblPaymentPlanStatusAction_PaymentPlanStatusID index on the PaymentPlanStatusID column")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByPaymentPlanStatusID(ByVal pPaymentPlanStatusID As Integer) As Integer
        ' The index is non-unique, so this can load many rows: one per action allowed for the
        ' status. A status with no actions loads zero rows.
        Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & GetTableName & " WITH (NOLOCK) WHERE PaymentPlanStatusID = @PaymentPlanStatusID"

        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)

        'Create Parameters and add them to the command object
        cmd.Parameters.Add(_DB.Param("@PaymentPlanStatusID", pPaymentPlanStatusID))

        Dim iRes As Integer = Load(cmd)
        cmd.Dispose()
        Return iRes
    End Function
#End Region

#Region "Index: IX_tblPaymentPlanStatusAction_PaymentPlanActionID, Columns: PaymentplanActionID "
    '***********************************************************************************
    'Index Based Collection Class methods customized for using the IX_tblPaymentPlanStatusAction_PaymentPlanActionID index
    '  Index on table tblPaymentPlanStatusAction, Columns: (PaymentplanActionID)
    '
    '  Parameter(s): pPaymentplanActionID - Integer
    '
    '  Returns: The number of records loaded in the collection if successful or -1 if error
    '***********************************************************************************
    '''<exclude />
    <IndexInfoItem("IX_tblPaymentPlanStatusAction_PaymentPlanActionID", "", bPrimaryKey:=False, bUnique:=False, bAutoIncrement:=False, sTableName:="tblPaymentPlanStatusAction", sFieldList:="PaymentplanActionID")> _
    <System.ComponentModel.Description("Load a collection based on the IX_tblPaymentPlanStatusAction_PaymentPlanActionID index on the PaymentplanActionID column")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByPaymentplanActionID(ByVal pPaymentplanActionID As Integer) As Integer
        ' The column and parameter are spelled PaymentplanActionID. The same spelling is
        ' passed to GetItemByFieldValue in GetByPaymentplanActionID, so keep the two in step
        ' if either changes.
        Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & GetTableName & " WITH (NOLOCK) WHERE PaymentplanActionID = @PaymentplanActionID"

        Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)

        'Create Parameters and add them to the command object
        cmd.Parameters.Add(_DB.Param("@PaymentplanActionID", pPaymentplanActionID))

        Dim iRes As Integer = Load(cmd)
        cmd.Dispose()
        Return iRes
    End Function
#End Region

#End Region


#Region "Collection Class Methods: Get by index value methods"

#Region "GetBy: PK_tblPaymentPlanStatusAction, Columns: PaymentPlanStatusActionID (PRIMARY KEY)"
    '**************************************************************
    'Get Methods for PK_tblPaymentPlanStatusAction (PRIMARY KEY)
    '  Index Columns: (PaymentPlanStatusActionID)
    '
    '  Parameters: pPaymentPlanStatusActionID - Integer
    '
    '  Returns: cPaymentPlanStatusAction object from the current collection
    '
    '**************************************************************
    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblPaymentPlanStatusAction index on the PaymentPlanStatusActionID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Shadows Function GetByPaymentPlanStatusActionID(ByVal pPaymentPlanStatusActionID As Integer) As cPaymentPlanStatusAction
        ' This searches only the items already loaded into this collection and does not query
        ' the database. It returns a result only if a LoadBy call or Add put the row here
        ' first. Shadows hides any base member with the same name.
        Return GetItemByFieldValue("PaymentPlanStatusActionID", pPaymentPlanStatusActionID)
    End Function
#End Region

#Region "GetBy: IX_tblPaymentPlanStatusAction_PaymentPlanStatusID, Columns: PaymentPlanStatusID "
    '**************************************************************
    'Get Methods for IX_tblPaymentPlanStatusAction_PaymentPlanStatusID 
    '  Index Columns: (PaymentPlanStatusID)
    '
    '  Parameters: pPaymentPlanStatusID - Integer
    '
    '  Returns: cPaymentPlanStatusAction object from the current collection
    '
    '**************************************************************
    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblPaymentPlanStatusAction_PaymentPlanStatusID index on the PaymentPlanStatusID column")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Shadows Function GetByPaymentPlanStatusID(ByVal pPaymentPlanStatusID As Integer) As cPaymentPlanStatusAction
        ' PaymentPlanStatusID is not unique, so several loaded items can match. Only a single
        ' item is returned. Use LoadByPaymentPlanStatusID to get every action for a status.
        Return GetItemByFieldValue("PaymentPlanStatusID", pPaymentPlanStatusID)
    End Function
#End Region

#Region "GetBy: IX_tblPaymentPlanStatusAction_PaymentPlanActionID, Columns: PaymentplanActionID "
    '**************************************************************
    'Get Methods for IX_tblPaymentPlanStatusAction_PaymentPlanActionID 
    '  Index Columns: (PaymentplanActionID)
    '
    '  Parameters: pPaymentplanActionID - Integer
    '
    '  Returns: cPaymentPlanStatusAction object from the current collection
    '
    '**************************************************************
    <System.ComponentModel.Description("Get an object in this collection based on the IX_tblPaymentPlanStatusAction_PaymentPlanActionID index on the PaymentplanActionID column")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Shadows Function GetByPaymentplanActionID(ByVal pPaymentplanActionID As Integer) As cPaymentPlanStatusAction
        ' PaymentplanActionID is not unique either, so only one of the matching loaded items
        ' comes back.
        Return GetItemByFieldValue("PaymentplanActionID", pPaymentplanActionID)
    End Function
#End Region

#End Region


#Region "Finished Collection Class: cPaymentPlanStatusActions Methods"


    '=================================================================================================================
    ' Define your instance methods here for this CollectionBase Class. The base class provides most methods you need.
    ' Create replacements for methods in the base that you need to have work differently.  Mark the methods as Shadows.
    ' Use the base class implementation of the method to reduce the work needed.
    '=================================================================================================================

#Region "cPaymentPlanStatusActions Collection Class Parent table references"

    '=================================================================================================================
    'Parent Collection Object References for Table tblPaymentPlanStatusAction coming from table tblPaymentPlanStatus
    '=================================================================================================================
#Region "cPaymentPlanStatusActions Parent Collection Class from table tblPaymentPlanStatus"
    ''' <summary>
    '''  Returns a Single cPaymentPlanStatus Item from tblPaymentPlanStatus (valid statuses for payment plans) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    ''' <value></value> 
    ''' <returns></returns>
    ''' <remarks></remarks>
    '''<exclude />
    <System.ComponentModel.Description("Returns a Single cPaymentPlanStatus Item from tblPaymentPlanStatus (valid statuses for payment plans) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <ForeignKeyTable("tblPaymentPlanStatusAction", "PaymentPlanStatusID", "tblPaymentPlanStatusAction", "PaymentPlanStatusID", ParentLink:=True, CascadeSave:=True)> _
    <System.ComponentModel.Bindable(False), _
     System.ComponentModel.ListBindable(False), _
     System.ComponentModel.Browsable(False), _
     System.ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentPaymentPlanStatus() As cPaymentPlanStatus
        Get
            ' Nothing unless a caller assigned it, typically when this collection is loaded as
            ' the child of a status. Loading by index never sets it.
            Return _FKP_PaymentPlanStatus
        End Get
        Set(ByVal Value As cPaymentPlanStatus)
            ' The value is not checked against the PaymentPlanStatusID of the loaded items.
            ' The caller must keep the parent and the items consistent.
            _FKP_PaymentPlanStatus = Value
        End Set
    End Property
#End Region

#End Region

#Region "Dispose of this Class's Objects"
    Protected Overrides Sub Dispose(disposing As Boolean)
        ' The base collection is disposed first. The parent status and the global link are
        ' then dropped, so this collection no longer holds references to them.
        MyBase.Dispose(disposing)
        'Clear Objects of Classes in this dll.
        _FKP_PaymentPlanStatus = Nothing
        ' After this, GlobalClass returns CourtDataLayer.GlobalsShared rather than Nothing.
        _GlobalClass = Nothing
    End Sub
#End Region 'Dispose

#End Region 'Finished Collection Class: cPaymentPlanStatusActions

#End Region 'Collection Class Methods

End Class 'cPaymentPlanStatusActions

#End Region  'cPaymentPlanStatusActions
#End Region 'PaymentPlanStatusActions Collection Class
