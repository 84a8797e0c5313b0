Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes


#Region " cCaseProcessActionCaseCharges Collection Class "
''' <summary>
''' What the schema says about this table: (tblCaseProcessActionCaseCharge table has no MS_Description Extended Property)
''' </summary>
<Serializable(), FENRIZATableInfo("tblCaseProcessActionCaseCharge", "(tblCaseProcessActionCaseCharge table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.TableCollection, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseProcessActionCaseCharge", CollectionClassName:="cCaseProcessActionCaseCharges", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Description("Collection of cCaseProcessActionCaseCharge objects for tblCaseProcessActionCaseCharge Table - (tblCaseProcessActionCaseCharge table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseCaseProcessActionCaseCharges
    Inherits FENRIZABaseClassCollection(Of cCaseProcessActionCaseCharge)

#Region " Class Member Declarations "
    Protected _GlobalClass As cGlobal = Nothing
    Protected _FKP_CaseProcessAction As cCaseProcessAction = Nothing
    ' ===========================================================================
    ''' <summary>
    ''' Returns the work object holding the class custom methods and DB connection. Falls back to the shared global object if this is not set or passed.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' If _GlobalClass is Nothing, the current GlobalsShared is returned on every call.
            Return If(_GlobalClass, GlobalsShared)
        End Get
    End Property
#End Region        'Class Member Declarations

#Region " Constructors "


    ' ===========================================================================
    ''' <summary>
    ''' Base class constructor taking a DB connection and a cGlobal object.
    ''' </summary>
    ''' <param name="pDB">FENRIZADataBase</param>
    ''' <param name="pGlobal">cGlobal</param>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' If a valid cGlobal
        If pGlobal IsNot Nothing AndAlso Not pGlobal Is GlobalsShared Then
            _GlobalClass = pGlobal
        End If

        ' If the passed in DB has meaning add this to this base class
        If Not pDB Is DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Init runs after _GlobalClass and _DB_ are assigned, so it sees the objects passed in.
        Init()
    End Sub


    ' ===========================================================================
    ''' <summary>
    ''' Base class constructor for table classes without a DB Connection
    ''' </summary>
    Public Sub New()
        ' No cGlobal or connection is stored, so GlobalClass returns GlobalsShared.
        Init()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base class is disposed first. The parent and global references are dropped
        ' afterwards.
        MyBase.Dispose(disposing)
        'Dispose of any contained FK Parent and Global Class Objects
        _FKP_CaseProcessAction = Nothing
        ' After disposal GlobalClass returns GlobalsShared, not Nothing.
        _GlobalClass = Nothing
    End Sub
#End Region ' Constructors 

#Region " Table Specific Optimized Loading Methods "


    ' ===========================================================================
    ''' <summary>
    ''' Load a collection based on the PK_tblCaseProcessActionCaseCharge index on the CaseProcessActionCaseChargeID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pCaseProcessActionCaseChargeID">Int32</param>
    ''' <returns>Integer Row Count</returns>
    <IndexInfoItem("PK_tblCaseProcessActionCaseCharge", "", True, True, True, "tblCaseProcessActionCaseCharge", "CaseProcessActionCaseChargeID"), Category("IndexBasedLoadBy"), Description("Load a collection based on the PK_tblCaseProcessActionCaseCharge index on the CaseProcessActionCaseChargeID column (PRIMARY KEY)")> _
    Public Overridable Function LoadByCaseProcessActionCaseChargeID(ByVal pCaseProcessActionCaseChargeID As Int32) As Integer
        ' WITH (NOLOCK) reads without taking shared locks, so rows from uncommitted transactions
        ' can be returned. The ID goes in as a parameter. Only the field list and table name,
        ' which come from the class itself, are concatenated.
        Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CaseProcessActionCaseChargeID = @CaseProcessActionCaseChargeID"
        Dim MyCommand As Common.DbCommand = _DB.GetCommand(SQL)
        MyCommand.Parameters.Add(_DB.Param("@CaseProcessActionCaseChargeID", pCaseProcessActionCaseChargeID))
        ' Load returns the number of rows read. Zero means no row had this key.
        Dim ReturnValue As Integer = Load(MyCommand)
        ' The command is disposed only after Load has returned its count.
        MyCommand.Dispose()
        Return ReturnValue
    End Function


    ' ===========================================================================
    ''' <summary>
    ''' Load a collection based on the IX_tblCaseProcessActionCaseCharge_CaseProcessActionID index on the CaseProcessActionID column
    ''' </summary>
    ''' <param name="pCaseProcessActionID">Int32</param>
    ''' <returns>Integer Row Count</returns>
    <IndexInfoItem("IX_tblCaseProcessActionCaseCharge_CaseProcessActionID", "", False, False, False, "tblCaseProcessActionCaseCharge", "CaseProcessActionID"), Category("IndexBasedLoadBy"), Description("Load a collection based on the IX_tblCaseProcessActionCaseCharge_CaseProcessActionID index on the CaseProcessActionID column")> _
    Public Overridable Function LoadByCaseProcessActionID(ByVal pCaseProcessActionID As Int32) As Integer
        Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CaseProcessActionID = @CaseProcessActionID"
        Dim MyCommand As Common.DbCommand = _DB.GetCommand(SQL)
        MyCommand.Parameters.Add(_DB.Param("@CaseProcessActionID", pCaseProcessActionID))
        Dim ReturnValue As Integer = Load(MyCommand)
        MyCommand.Dispose()
        Return ReturnValue
    End Function


    ' ===========================================================================
    ''' <summary>
    ''' Load a collection based on the IX_tblCaseProcessActionCaseCharge_ProcessActionID_CaseChargeID index on the CaseProcessActionID,CaseChargeID columns
    ''' </summary>
    ''' <param name="pCaseProcessActionID">Int32</param>
    ''' <param name="pCaseChargeID">Int32</param>
    ''' <returns>Integer Row Count</returns>
    <IndexInfoItem("IX_tblCaseProcessActionCaseCharge_ProcessActionID_CaseChargeID", "", False, False, True, "tblCaseProcessActionCaseCharge", "CaseProcessActionID,CaseChargeID"), Category("IndexBasedLoadBy"), Description("Load a collection based on the IX_tblCaseProcessActionCaseCharge_ProcessActionID_CaseChargeID index on the CaseProcessActionID,CaseChargeID columns")> _
    Public Overridable Function LoadByCaseProcessActionIDCaseChargeID(ByVal pCaseProcessActionID As Int32, ByVal pCaseChargeID As Int32) As Integer
        ' Both columns must match. A collection loaded here holds the rows for one action and
        ' charge pair.
        Dim SQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE CaseProcessActionID = @CaseProcessActionID AND CaseChargeID = @CaseChargeID"
        Dim MyCommand As Common.DbCommand = _DB.GetCommand(SQL)
        MyCommand.Parameters.Add(_DB.Param("@CaseProcessActionID", pCaseProcessActionID))
        MyCommand.Parameters.Add(_DB.Param("@CaseChargeID", pCaseChargeID))
        Dim ReturnValue As Integer = Load(MyCommand)
        MyCommand.Dispose()
        Return ReturnValue
    End Function


    ' ===========================================================================
    ''' <summary>
    ''' Get an object in this collection based on the PK_tblCaseProcessActionCaseCharge index on the CaseProcessActionCaseChargeID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pCaseProcessActionCaseChargeID">Int32</param>
    ''' <returns>cCaseProcessActionCaseCharge</returns>
    <Category("IndexBasedGetBy"), Description("Get an object in this collection based on the PK_tblCaseProcessActionCaseCharge index on the CaseProcessActionCaseChargeID column (PRIMARY KEY)")> _
    Public Overridable Function GetByCaseProcessActionCaseChargeID(ByVal pCaseProcessActionCaseChargeID As Int32) As cCaseProcessActionCaseCharge
        Return Me.GetItemByFieldValue("CaseProcessActionCaseChargeID", pCaseProcessActionCaseChargeID)
    End Function


    ' ===========================================================================
    ''' <summary>
    ''' Get an object in this collection based on the IX_tblCaseProcessActionCaseCharge_CaseProcessActionID index on the CaseProcessActionID column
    ''' </summary>
    ''' <param name="pCaseProcessActionID">Int32</param>
    ''' <returns>cCaseProcessActionCaseCharge</returns>
    <Category("IndexBasedGetBy"), Description("Get an object in this collection based on the IX_tblCaseProcessActionCaseCharge_CaseProcessActionID index on the CaseProcessActionID column")> _
    Public Overridable Function GetByCaseProcessActionID(ByVal pCaseProcessActionID As Int32) As cCaseProcessActionCaseCharge
        ' The pair lookup below shows that several items can share one CaseProcessActionID. This
        ' returns only one of them, so use the pair lookup when the charge matters.
        Return Me.GetItemByFieldValue("CaseProcessActionID", pCaseProcessActionID)
    End Function


    ' ===========================================================================
    ''' <summary>
    ''' Get an object in this collection based on the IX_tblCaseProcessActionCaseCharge_ProcessActionID_CaseChargeID index on the CaseProcessActionID,CaseChargeID columns
    ''' </summary>
    ''' <param name="pCaseProcessActionID">Int32</param>
    ''' <param name="pCaseChargeID">Int32</param>
    ''' <returns>cCaseProcessActionCaseCharge</returns>
    <Category("IndexBasedGetBy"), Description("Get an object in this collection based on the IX_tblCaseProcessActionCaseCharge_ProcessActionID_CaseChargeID index on the CaseProcessActionID,CaseChargeID columns")> _
    Public Overridable Function GetByCaseProcessActionIDCaseChargeID(ByVal pCaseProcessActionID As Int32, ByVal pCaseChargeID As Int32) As cCaseProcessActionCaseCharge
        ' Under 25 items, a direct loop over the collection is used; from 25 up, the lookup goes
        ' through GetItemByFieldsValues. Either way the first match is returned, and Nothing if no
        ' item has both IDs.
        If Count() < 25 Then
            For Each mCaseProcessActionCaseCharge As cCaseProcessActionCaseCharge In Me
                If mCaseProcessActionCaseCharge.CaseProcessActionID = pCaseProcessActionID AndAlso mCaseProcessActionCaseCharge.CaseChargeID = pCaseChargeID Then Return mCaseProcessActionCaseCharge
            Next
        Else
            ' Field names and values are matched by position, so the two arrays must stay in the
            ' same order.
            Return Me.GetItemByFieldsValues(New String() {"CaseProcessActionID", "CaseChargeID"}, New Object() {pCaseProcessActionID, pCaseChargeID})
        End If
        Return Nothing
    End Function

#End Region 'Table Specific Optimized Loading Methods 

#Region " Parent Objects "


    ' ===========================================================================
    ''' <summary>
    ''' Returns a Single cCaseProcessAction Item from tblCaseProcessAction (Links ProcessActions (ie, warrants) to cases and stores other process action information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    <ForeignKeyTable("tblCaseProcessActionCaseCharge", "CaseProcessActionID", "tblCaseProcessActionCaseCharge", "CaseProcessActionID", ParentLink:=True, CascadeSave:=True), Bindable(False), ListBindable(False), Browsable(False), Category("ForeignKeyParent"), Description("Returns a Single cCaseProcessAction Item from tblCaseProcessAction (Links ProcessActions (ie, warrants) to cases and stores other process action information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    Public Overridable Property ParentCaseProcessAction() As cCaseProcessAction
        Get
            ' This is only the object last assigned through the setter. The load methods in this
            ' class never set it, so it is Nothing unless a caller assigns it.
            Return _FKP_CaseProcessAction
        End Get
        Set(Value As cCaseProcessAction)
            _FKP_CaseProcessAction = Value
        End Set
    End Property

#End Region 'Parent Objects 


End Class
#End Region 'cCaseProcessActionCaseCharges Collection 
