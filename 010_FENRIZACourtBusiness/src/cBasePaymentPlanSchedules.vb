Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel

''' <summary>Collection of cPaymentPlanSchedule objects for tblPaymentPlanSchedule Table - (tblPaymentPlanSchedule table has no MS_Description Extended Property)</summary>
<Serializable(),  _
 FENRIZATableInfo("tblPaymentPlanSchedule", "(tblPaymentPlanSchedule table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Standard, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cPaymentPlanSchedule", CollectionClassName:="cPaymentPlanSchedules", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), _
 Description("Collection of cPaymentPlanSchedule objects for tblPaymentPlanSchedule Table - (tblPaymentPlanSchedule table has no MS_Description Extended Property)")> _
Public MustInherit Class cBasePaymentPlanSchedules
    Inherits FENRIZABaseClassCollection(Of cPaymentPlanSchedule)
    'Global Class
    ' ReSharper disable InconsistentNaming
    Protected _GlobalClass As cGlobal = Nothing
    ' ReSharper restore InconsistentNaming
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then Return _GlobalClass
            Return GlobalsShared
        End Get
    End Property
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If pGlobal IsNot Nothing Then
            ' Only a distinct global instance is kept, so GlobalClass keeps following
            ' GlobalsShared when the shared one is passed.
            If pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
        End If

        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Runs after the database and global fields are set. A derived override runs here, before
        ' the derived class's field initializers.
        Init()
    End Sub


    Public Sub New()
        ' Leaves _GlobalClass empty, so GlobalClass returns GlobalsShared.
        Init()
    End Sub


    'Old Style FK Parent Variables
    ' ReSharper disable InconsistentNaming
    Protected _FKP_PaymentPlan As cPaymentPlan = Nothing
    ' ReSharper restore InconsistentNaming


    ''' <summary>Load a collection based on the PK_tblPaymentPlanPayment index on the PaymentPlanScheduleID column (PRIMARY KEY)</summary>
    <IndexInfoItem("PK_tblPaymentPlanPayment", "", True, True, True, "tblPaymentPlanSchedule", "PaymentPlanScheduleID"), _
     Description("Load a collection based on the PK_tblPaymentPlanPayment index on the PaymentPlanScheduleID column (PRIMARY KEY)"), _
     Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByPaymentPlanScheduleID(ByVal pPaymentPlanScheduleID As Int32) As Integer
        ' The key is passed as a parameter, not concatenated. NOLOCK lets the read return rows
        ' from uncommitted transactions.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE PaymentPlanScheduleID = @PaymentPlanScheduleID"
        Dim cmdTemp As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
        Try
            cmdTemp.Parameters.Add(_DB.Param("@PaymentPlanScheduleID", pPaymentPlanScheduleID))
            LoadByPaymentPlanScheduleID = Load(cmdTemp)
        Finally
            cmdTemp.Dispose()
        End Try
    End Function

    ''' <summary>Get an object in this collection based on the PK_tblPaymentPlanPayment index on the PaymentPlanScheduleID column (PRIMARY KEY)</summary>
    <Description("Get an object in this collection based on the PK_tblPaymentPlanPayment index on the PaymentPlanScheduleID column (PRIMARY KEY)"), _
     Category("IndexBasedGetBy")> _
    Public Overridable Function GetByPaymentPlanScheduleID(ByVal pPaymentPlanScheduleID As Int32) As cPaymentPlanSchedule
        ' The column is named by a string literal; renaming the column means updating it here and
        ' in the query above.
        GetByPaymentPlanScheduleID = GetItemByFieldValue("PaymentPlanScheduleID", pPaymentPlanScheduleID)
    End Function


    ''' <summary>Returns a Single cPaymentPlan Item from tblPaymentPlan ((tblPaymentPlan table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!</summary>
    <Description("Returns a Single cPaymentPlan Item from tblPaymentPlan ((tblPaymentPlan table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
     ForeignKeyTable("tblPaymentPlanSchedule", "PaymentPlanID", "tblPaymentPlanSchedule", "PaymentPlanID", ParentLink:=True, CascadeSave:=True), _
      Bindable(False), _
      ListBindable(False), _
      Browsable(False), _
      Category("ForeignKeyParent")> _
    Public Overridable Property ParentPaymentPlan() As cPaymentPlan
        Get
            ' Plain field with no change tracking; Nothing until a caller assigns it.
            Return _FKP_PaymentPlan
        End Get
        Set(ByVal Value As cPaymentPlan)
            _FKP_PaymentPlan = Value
        End Set
    End Property

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Cleared after the base dispose so the parent and the global are no longer held by this
        ' collection.
        _FKP_PaymentPlan = Nothing
        _GlobalClass = Nothing
    End Sub
End Class
