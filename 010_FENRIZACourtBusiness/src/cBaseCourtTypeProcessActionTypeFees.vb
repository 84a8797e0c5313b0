Imports FENRIZA.SharedRemoting.FENRIZABaseClasses
Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Interfaces
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports FENRIZA.Core
''' <summary>
''' Collection of cCourtTypeProcessActionTypeFee objects for tblCourtTypeProcessActionTypeFee Table - (tblCourtTypeProcessActionTypeFee table has no MS_Description Extended Property)
''' </summary>
''' <remarks></remarks>
<Serializable()> _
<FENRIZATableInfo("tblCourtTypeProcessActionTypeFee", "(tblCourtTypeProcessActionTypeFee table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Business, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCourtTypeProcessActionTypeFee", CollectionClassName:="cCourtTypeProcessActionTypeFees", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Description("Collection of cCourtTypeProcessActionTypeFee objects for tblCourtTypeProcessActionTypeFee Table - (tblCourtTypeProcessActionTypeFee table has no MS_Description Extended Property)")> _
Public MustInherit Class cBaseCourtTypeProcessActionTypeFees
    Inherits FENRIZABaseClassCollection(Of cCourtTypeProcessActionTypeFee)

#Region " Global Object Code "
    ''' <summary>
    ''' This stays Nothing when the constructor received Nothing or the shared global object.
    ''' The GlobalClass property then falls back to the shared instance.
    ''' </summary>
    Protected _GlobalClass As cGlobal
    ''' <summary>
    ''' Can be called from inside the database application layer to get even less stored data at the object level and gain access to lots of resources (globally).
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                ' This is reached whenever no distinct instance was stored: the parameterless
                ' constructor, a Nothing argument, or the shared object itself being passed
                ' in.
                Return CourtDataLayer.GlobalsShared 'you must be calling this from the client side, this will work, and for objects which aren't in
                'collections none the less, this is a shared variable (global to the app space) so it's ok to use from the client code, but within
                'the confines of the INTERNAL data layer, you should never do this because it's confusing and we want to avoid NULL conditions!
            End If
        End Get
    End Property
#End Region

    ''' <summary>
    ''' The default constructor for collections, sets up shared resources usually and requires a valid database connection get passed in.
    ''' </summary>
    ''' <param name="pDB">Valid database connection</param>
    ''' <param name="pGlobal">Global object instance which exposes this collection.</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.new(pDB) 'pass it to the parent class which handles it.
        'in child objects use the parent property GlobalClass which is set equal to pGlobal in this line of the child constructor
        'so in this place to set the global property of a collection or class
        'use GlobalClass = pGlobal

        'Store the global if specifically valid, so that we can stay away from the shared value.
        If pGlobal IsNot Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        ' _DB_ is replaced only by a non-Nothing instance other than the shared database.
        ' Otherwise the value set by the base constructor stands.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB 'there is an instance passing it in...
        ' Init runs after both fields are assigned, so it sees the instance global and
        ' database rather than the shared ones.
        Init()

    End Sub

    ''' <summary>
    ''' Preferably you should never call this independently or use it, but it is needed for web projects, be sure not to call this overload when doing auto-generation processing or coding thereon top, as it does not perform initialization.
    ''' </summary>
    ''' <remarks>It should also be called from within all child collections constructor as by default the parent will call this when loading children!</remarks>
    Public Sub New()
        MyBase.new()
        ' Init runs here with no global or database supplied, so GlobalClass resolves to the
        ' shared instance during and after initialization.
        Init()
    End Sub

    ''' <summary>
    ''' Load a collection based on the PK_tblCourtTypeProcessActionTypeFee index on the CourtTypeProcessActionTypeFeeID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pCourtTypeProcessActionTypeFeeID">The value to use to load the collection.</param>
    ''' <returns>An integer value indicating how many rows were loaded, ideally should be one or zero, although more than one could also be returned.  An error will be thrown if the value is less than zero, this should never happen.</returns>
    ''' <remarks></remarks>
    <IndexInfoItem("PK_tblCourtTypeProcessActionTypeFee", "", True, True, True, "tblCourtTypeProcessActionTypeFee", "CourtTypeProcessActionTypeFeeID")> _
    <Description("Load a collection based on the PK_tblCourtTypeProcessActionTypeFee index on the CourtTypeProcessActionTypeFeeID column (PRIMARY KEY)")> _
    <Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByCourtTypeProcessActionTypeFeeID(ByVal pCourtTypeProcessActionTypeFeeID As Integer) As Integer

        Dim lsSql As String
        Dim loCmd As Common.DbCommand
        Dim lValue As Integer

        ' Only the ID is a parameter; the table name and field list come from the class. WITH
        ' (NOLOCK) reads without shared locks, so rows from uncommitted transactions can be
        ' returned.
        lsSql = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK)" & " WHERE CourtTypeProcessActionTypeFeeID = @CourtTypeProcessActionTypeFeeID"

        loCmd = MyBase._DB.GetCommand(lsSql)

        'Specific Filter Field Section 
        loCmd.Parameters.Add(MyBase._DB.Param("@CourtTypeProcessActionTypeFeeID", pCourtTypeProcessActionTypeFeeID))

        ' The count from Load is returned as is. Zero means no row had this ID.
        Try
            lValue = Load(loCmd)
        Finally
            loCmd.Dispose()
        End Try
        Return lValue

    End Function

    ''' <summary>
    ''' Get an object in this collection based on the PK_tblCourtTypeProcessActionTypeFee index on the CourtTypeProcessActionTypeFeeID column (PRIMARY KEY)
    ''' </summary>
    ''' <param name="pCourtTypeProcessActionTypeFeeID">The value used to look up the object.</param>
    ''' <returns>A single object that matches the value passed in, or Nothing if not found.</returns>
    ''' <remarks></remarks>
    <Description("Get an object in this collection based on the PK_tblCourtTypeProcessActionTypeFee index on the CourtTypeProcessActionTypeFeeID column (PRIMARY KEY)")> _
    <Category("IndexBasedGetBy")> _
    Public Overridable Function GetByCourtTypeProcessActionTypeFeeID(ByVal pCourtTypeProcessActionTypeFeeID As Integer) As cCourtTypeProcessActionTypeFee

        ' The column is named by a string, so renaming the column means changing this literal
        ' as well.
        Return Me.GetItemByFieldValue("CourtTypeProcessActionTypeFeeID", pCourtTypeProcessActionTypeFeeID)

    End Function

#Region " Related Table Parent Loading Section "
    ''' <summary>
    ''' This is set only when the collection is loaded as a child of a process action type row.
    ''' Otherwise it stays Nothing.
    ''' </summary>
    Protected _FKP_CourtTypeProcessActionType As cCourtTypeProcessActionType

    ''' <summary>
    ''' Returns a Single cCourtTypeProcessActionType Item from tblCourtTypeProcessActionType (Table containg information that relates tblCourtType to tblProcessActionType) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    ''' <value></value>
    ''' <returns>If in the context of an item which is the child of a parent, this will return the cCourtTypeProcessActionType pointing to the relationship record in tblCourtTypeProcessActionType (Table containg information that relates tblCourtType to tblProcessActionType), otherwise Nothing.</returns>
    ''' <remarks></remarks>
    <Description("Returns a Single cCourtTypeProcessActionType Item from tblCourtTypeProcessActionType (Table containg information that relates tblCourtType to tblProcessActionType) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <ForeignKeyTable("tblCourtTypeProcessActionTypeFee", "CourtTypeProcessActionTypeID", "tblCourtTypeProcessActionTypeFee", "CourtTypeProcessActionTypeID", ParentLink:=True, CascadeSave:=True)> _
    <Bindable(False)> _
    <ListBindable(False)> _
    <Browsable(False)> _
    <System.ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentCourtTypeProcessActionType() As cCourtTypeProcessActionType
        Get
            Return _FKP_CourtTypeProcessActionType
        End Get
        Set(ByVal value As cCourtTypeProcessActionType)
            ' The value is stored as given, with no check that it matches the
            ' CourtTypeProcessActionTypeID of the items.
            _FKP_CourtTypeProcessActionType = value
        End Set
    End Property


    ''' <summary>
    ''' This is filled only when loaded as a child of a fee row, and stays Nothing otherwise.
    ''' </summary>
    protected _FKP_Fee as cFee

    ''' <summary>
    ''' Returns a Single cFee Item from tblFee (Stores fee type information such as description and base fine amounts.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!
    ''' </summary>
    ''' <value></value>
    ''' <returns>If in the context of an item which is the child of a parent, this will return the cFee pointing to the relationship record in tblFee (Stores fee type information such as description and base fine amounts.), otherwise Nothing.</returns>
    ''' <remarks></remarks>
    <Description("Returns a Single cFee Item from tblFee (Stores fee type information such as description and base fine amounts.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!")> _
    <ForeignKeyTable("tblCourtTypeProcessActionTypeFee", "FeeID", "tblCourtTypeProcessActionTypeFee", "FeeID", ParentLink:=True, CascadeSave:=True)> _
    <Bindable(False)> _
    <ListBindable(False)> _
    <Browsable(False)> _
    <System.ComponentModel.Category("ForeignKeyParent")> _
    Public Overridable Property ParentFee() as cFee
        Get
            Return _FKP_Fee
        End Get
        Set(ByVal value as cFee)
            _FKP_Fee = value
        End Set
    End Property

#End Region

#Region " Standard Shared Constructor Manager Section (new in version 5) "

    ''' <summary>
    ''' Fired when the object is being disposed, dispose of all potentiall leaky shared items here.
    ''' </summary>
    ''' <remarks></remarks>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)

        ' The base class is disposed first. The parent and global references are then cleared,
        ' so this collection no longer keeps those objects reachable.
        MyBase.Dispose(disposing) 'as a good practice always call our parent routine when you override, always.

        _FKP_CourtTypeProcessActionType = Nothing
        _FKP_Fee = nothing
        _GlobalClass = Nothing

    End Sub
#End Region

End Class
