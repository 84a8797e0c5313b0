Imports System
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports System.Data.Common
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.Interfaces
Imports ElvaRo
Imports PTGCSLib

''' <summary>
''' <para>Collection class (cTaskTypeDocketCodes) for the tblTaskTypeDocketCode Table</para>
''' <para>(tblTaskTypeDocketCode table has no MS_Description Extended Property)</para>
''' NOTE: This class cannot be used directly, you must create a derived class
''' </summary>
''' <example>Directly using the base class</example>
''' <remarks> DO NOT CHANGE THIS CLASS, IS [RE]GENERATED EVERY TIME</remarks>
<Serializable()> _
 <FENRIZATableInfo("tblTaskTypeDocketCode", "(tblTaskTypeDocketCode table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Table, _
    FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, _
 SingleClassName:="cTaskTypeDocketCode", CollectionClassName:="cTaskTypeDocketCodes", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<System.ComponentModel.Description("Collection of cTaskTypeDocketCode objects for tblTaskTypeDocketCode Table - (tblTaskTypeDocketCode table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseTaskTypeDocketCodes
    Inherits FENRIZABaseClassCollection(Of cTaskTypeDocketCode)

#Region "Class Level Variables"

    '*** Object refs to this class' global & parent classes. Could be nothing!!!
    Protected _GlobalClass As cGlobal = Nothing '*** This is the GLOBAL Class for accessing globals and database functions
    '*** Public variables that hold references to Foreign key tables and this class
    Protected _FKP_TaskType As cTaskType = Nothing
    Protected _FKP_DocketCode As cDocketCode = Nothing

#End Region

#Region "Global Class Property"

    ''' <summary>[ Get As cGlobal ]
    ''' Returns the Global Class for this collection, or the shared instance if none was supplied
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property

#End Region

#Region "New and Init"

    ''' <summary>
    ''' Class Constructor (by specifying global and DB classes)
    ''' </summary>
    ''' <param name="pDB">Reference to the DB Class</param>
    ''' <param name="pGlobal">Reference to the Global Class</param>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        '*** Set our global and parent class pointers to NOTHING if they are the same as the Shared instances in the globalDTO
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        '*** If the pDB variable passed in is different than the globalDTO shared instances (i.e. it is not the shared connection being used, is being 
        ' overloaded to hit a different database, then return the supplied _DB_ variable from the base class constructor
        ' Otherwise use the globalDTO shared instance by returning nothing for _DB_, telling the base class to use the DataBaseShared object
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB

        '*** Init the Object
        Init()
    End Sub

    ''' <summary>
    ''' Class Constructor (defaults to the global and DB classes specified in dtoGlobal)
    ''' </summary>
    ''' <remarks>This version of the constructor forces _DB_ and _Globals_ to Nothing, saying use the shared references from dtoGlobal</remarks>
    Public Sub New()
        MyBase.New()

        '*** Init the Object
        Init()
    End Sub

#End Region

#Region "Load/GetByIndex Region"
#Region "PK_tblTaskTypeDocketCode Index"

    ''' <summary>[ Int32 ]
    ''' Load a collection <b><i>(cTaskTypeDocketCodes)</i></b> by the PK_tblTaskTypeDocketCode 
    ''' Index, which consists of the following column(s): TaskTypeDocketCodeID (PRIMARY KEY).
    ''' Returns the number of rows returned upon success, zero (0) for no rows found, -1 for errors
    ''' </summary>
    <IndexInfoItem("PK_tblTaskTypeDocketCode", "", True, True, True, "tblTaskTypeDocketCode", "TaskTypeDocketCodeID")> _
        <System.ComponentModel.Description("Load a collection based on the PK_tblTaskTypeDocketCode index on the TaskTypeDocketCodeID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByTaskTypeDocketCodeID(ByVal pTaskTypeDocketCodeID As Integer) As Integer
        '*** Define the SQL for the select statement
        Dim strSQL As String = "SELECT " & Me.GetCSVListofDBFields & " FROM " & Me.GetTableName & " WITH (NOLOCK) WHERE TaskTypeDocketCodeID = @TaskTypeDocketCodeID"

        '*** Create a Command object for this SQL
        Dim cmdSelect As System.Data.Common.DbCommand = _DB.GetCommand(strSQL)

        '*** Add any parameters for the stored procedure
        cmdSelect.Parameters.Add(_DB.Param("@TaskTypeDocketCodeID", pTaskTypeDocketCodeID))

        '*** Complete the SQL Statement for execution & Execute the SQL Statement
        '*** Return the output value from the function call
        LoadByTaskTypeDocketCodeID = Me.Load(cmdSelect)

        '*** Cleanup our Objects
        cmdSelect.Dispose()
    End Function '*** Function: LoadByPrimaryKey

    ''' <summary>[ Item ]
    ''' GetBy item from the collection BY the Load By PK_tblTaskTypeDocketCode 
    ''' Index, which consists of the following column(s): TaskTypeDocketCodeID (PRIMARY KEY).
    ''' Returns the a single item identifed by the key values, else (nothing) if not found.
    ''' </summary>
    <System.ComponentModel.Description("Get an object in this collection based on the PK_tblTaskTypeDocketCode index on the TaskTypeDocketCodeID column (PRIMARY KEY)")> _
    <System.ComponentModel.Category("IndexBasedGetBy")> _
    Public Overridable Function GetByTaskTypeDocketCodeID(ByVal pTaskTypeDocketCodeID As Integer) As cTaskTypeDocketCode
        '*** Call the GetItemByFieldValue passing in these column value and return the value back from that function call
        Return GetItemByFieldValue("TaskTypeDocketCodeID", pTaskTypeDocketCodeID)
    End Function '*** Function: GetByPrimaryKey

#End Region

#End Region

#Region "Foreign Key Parent Property"

    ''' <summary>[ Get As cTaskType ]
    ''' Returns a Single cTaskType item from tblTaskType (Contains information for tasks in the benchmark system.) 
    ''' based on the Foreign Key Constraint ParentTaskType
    ''' and the parent loaded as part of this collection or nothing if not loaded. <pkp />
    ''' For ISSUEs with Binding to this property, see the documentation <a href="{fn Binding_To_ForeignKey_Properties.htm}">here</a>
    ''' </summary>
    <System.ComponentModel.Description("Returns a Single cTaskType Item from tblTaskType (Contains information for tasks in the benchmark system.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <ForeignKeyTable("tblTaskTypeDocketCode", "TaskTypeID", "tblTaskTypeDocketCode", "TaskTypeID", ParentLink:=True, CascadeSave:=True)> _
        <System.ComponentModel.Bindable(False)> _
        <System.ComponentModel.ListBindable(False)> _
        <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentTaskType() As cTaskType
        Get
            Return _FKP_TaskType
        End Get
        Set(value As cTaskType)
            _FKP_TaskType = value
        End Set
    End Property

#End Region

#Region "Foreign Key Parent Property"

    ''' <summary>[ Get As cDocketCode ]
    ''' Returns a Single cDocketCode item from tblDocketCode (Stores docket code and docket text information.) 
    ''' based on the Foreign Key Constraint ParentDocketCode
    ''' and the parent loaded as part of this collection or nothing if not loaded. <pkp />
    ''' For ISSUEs with Binding to this property, see the documentation <a href="{fn Binding_To_ForeignKey_Properties.htm}">here</a>
    ''' </summary>
    <System.ComponentModel.Description("Returns a Single cDocketCode Item from tblDocketCode (Stores docket code and docket text information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <ForeignKeyTable("tblTaskTypeDocketCode", "DocketCodeID", "tblTaskTypeDocketCode", "DocketCodeID", ParentLink:=True, CascadeSave:=True)> _
        <System.ComponentModel.Bindable(False)> _
        <System.ComponentModel.ListBindable(False)> _
        <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentDocketCode() As cDocketCode
        Get
            Return _FKP_DocketCode
        End Get
        Set(value As cDocketCode)
            _FKP_DocketCode = value
        End Set
    End Property

#End Region

#Region "Dispose"

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

        _FKP_TaskType = Nothing
        _FKP_DocketCode = Nothing
        _GlobalClass = Nothing
    End Sub

#End Region

End Class 'Collection Class
