Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel

''' <summary>Collection of cPaymentPlanCase objects for tblPaymentPlanCase Table - (tblPaymentPlanCase table has no MS_Description Extended Property)</summary>
<Serializable(),  _
 FENRIZATableInfo("tblPaymentPlanCase", "(tblPaymentPlanCase table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Standard, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cPaymentPlanCase", CollectionClassName:="cPaymentPlanCases", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False), _
 Description("Collection of cPaymentPlanCase objects for tblPaymentPlanCase Table - (tblPaymentPlanCase table has no MS_Description Extended Property)")> _
Public MustInherit Class cBasePaymentPlanCases
    Inherits FENRIZABaseClassCollection(Of cPaymentPlanCase)
    'Global Class
    ' ReSharper disable InconsistentNaming
    Protected _GlobalClass As cGlobal = Nothing
    ' ReSharper restore InconsistentNaming
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Falls back to the shared global when no other one was given, and again after Dispose
            ' clears the field.
            If _GlobalClass IsNot Nothing Then Return _GlobalClass
            Return GlobalsShared
        End Get
    End Property
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If pGlobal IsNot Nothing Then
            ' Only a distinct global instance is kept. The shared one is never stored, so
            ' GlobalClass keeps following GlobalsShared even if GlobalsShared is later replaced.
            If pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
        End If
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Runs after the database and global fields are set so Init can use them. A derived
        ' override of Init runs here, before the derived class's own field initializers.
        Init()
    End Sub
    ''' <summary>
    ''' Leaves _GlobalClass empty, so GlobalClass returns GlobalsShared.
    ''' </summary>
    Public Sub New()
        Init()
    End Sub
    'Old Style FK Parent Variables
    ' ReSharper disable InconsistentNaming
    Protected _FKP_Case As cCase = Nothing
    Protected _FKP_PaymentPlan As cPaymentPlan = Nothing
    ' ReSharper restore InconsistentNaming

    ''' <summary>Load a collection based on the PK_tblPaymentPlanCase index on the PaymentPlanCaseID column (PRIMARY KEY)</summary>
    <IndexInfoItem("PK_tblPaymentPlanCase", "", True, True, True, "tblPaymentPlanCase", "PaymentPlanCaseID"), _
     Description("Load a collection based on the PK_tblPaymentPlanCase index on the PaymentPlanCaseID column (PRIMARY KEY)"), _
     Category("IndexBasedLoadBy")> _
    Public Overridable Function LoadByPaymentPlanCaseID(ByVal pPaymentPlanCaseID As Int32) As Integer
        ' Only the column list and table name are concatenated; the key goes in as a parameter.
        ' NOLOCK lets the read return rows from uncommitted transactions.
        Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE PaymentPlanCaseID = @PaymentPlanCaseID"
        Dim cmdTemp As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
        cmdTemp.Parameters.Add(_DB.Param("@PaymentPlanCaseID", pPaymentPlanCaseID))
        LoadByPaymentPlanCaseID = Load(cmdTemp)
        cmdTemp.Dispose()
    End Function

    ''' <summary>Get an object in this collection based on the PK_tblPaymentPlanCase index on the PaymentPlanCaseID column (PRIMARY KEY)</summary>
    <Description("Get an object in this collection based on the PK_tblPaymentPlanCase index on the PaymentPlanCaseID column (PRIMARY KEY)"), _
     Category("IndexBasedGetBy")> _
    Public Overridable Function GetByPaymentPlanCaseID(ByVal pPaymentPlanCaseID As Int32) As cPaymentPlanCase
        ' The column is named by a string literal, so renaming the column means updating this
        ' literal and the query above.
        GetByPaymentPlanCaseID = GetItemByFieldValue("PaymentPlanCaseID", pPaymentPlanCaseID)
    End Function


    ''' <summary>Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!</summary>
    <Description("Returns a Single cCase Item from tblCase (Stores main case information.  Primary table for the case.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
     ForeignKeyTable("tblPaymentPlanCase", "CaseID", "tblPaymentPlanCase", "CaseID", ParentLink:=True, CascadeSave:=True), _
     Bindable(False), _
     ListBindable(False), _
     Browsable(False), _
     Category("ForeignKeyParent")> _
    Public Overridable Property ParentCase() As cCase
        Get
            ' Plain field with no change tracking or event; stays Nothing unless a caller assigns
            ' it.
            Return _FKP_Case
        End Get
        Set(ByVal Value As cCase)
            _FKP_Case = Value
        End Set
    End Property


    ''' <summary>Returns a Single cPaymentPlan Item from tblPaymentPlan ((tblPaymentPlan table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!</summary>
    <Description("Returns a Single cPaymentPlan Item from tblPaymentPlan ((tblPaymentPlan table has no MS_Description Extended Property)) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
     ForeignKeyTable("tblPaymentPlanCase", "PaymentPlanID", "tblPaymentPlanCase", "PaymentPlanID", ParentLink:=True, CascadeSave:=True), _
      Bindable(False), _
      ListBindable(False), _
      Browsable(False), _
      Category("ForeignKeyParent")> _
    Public Overridable Property ParentPaymentPlan() As cPaymentPlan
        Get
            ' Same as ParentCase: no change tracking, and Nothing until assigned.
            Return _FKP_PaymentPlan
        End Get
        Set(ByVal Value As cPaymentPlan)
            _FKP_PaymentPlan = Value
        End Set
    End Property

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Cleared after the base dispose so the parent objects and the global are no longer held
        ' by this collection.
        _FKP_Case = Nothing
        _FKP_PaymentPlan = Nothing
        _GlobalClass = Nothing
    End Sub
End Class
