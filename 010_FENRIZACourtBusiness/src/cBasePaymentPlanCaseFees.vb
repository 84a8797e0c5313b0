' Holds a typed list of cPaymentPlanCaseFee rows from tblPaymentPlanCaseFee. It fills itself from
' the database by primary key and finds items in memory by the same key. It can also carry the
' cPaymentPlan and cCaseFee objects it was loaded under, and Dispose clears those references along
' with the collection's own cGlobal. The cGlobal and database context fall back to the
' CourtDataLayer shared instances when the constructor is not given distinct ones.
Imports System
Imports FENRIZA
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel


<System.Serializable()> _
<FENRIZATableInfo("tblPaymentPlanCaseFee", "(tblPaymentPlanCaseFee table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.HasOneData, FENRIZATableInfo.eCollectionOrItem.OneToMany, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cPaymentPlanCaseFee", CollectionClassName:="cPaymentPlanCaseFees", HasGlobalPointer:=True, IsAdminClass:=False, IsSettingsClass:=False)> _
<Description("Collection of cPaymentPlanCaseFee objects for tblPaymentPlanCaseFee Table - (tblPaymentPlanCaseFee table has no MS_Description Extended Property)")> _
Public MustInherit Class cBasePaymentPlanCaseFees
  Inherits FENRIZABaseClassCollection(Of cPaymentPlanCaseFee)

#Region "protected Private Fields specific to this class"
  Protected _GlobalClass As cGlobal = Nothing

#End Region

  Public ReadOnly Property GlobalClass() As cGlobal
    Get
      If _GlobalClass IsNot Nothing Then
        Return _GlobalClass
      Else
        Return CourtDataLayer.GlobalsShared
      End If
    End Get
  End Property

  Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
    ' Only a non-null cGlobal other than the shared one is stored; otherwise GlobalClass returns
    ' CourtDataLayer.GlobalsShared at each call.
    If (pGlobal IsNot Nothing) AndAlso (pGlobal IsNot CourtDataLayer.GlobalsShared) Then _GlobalClass = pGlobal
    If (pDB IsNot CourtDataLayer.DataBaseShared) AndAlso (pDB IsNot Nothing) Then _DB_ = pDB
    Init()
  End Sub

  Public Sub New()
    Init()
  End Sub

#Region "Index based load routines for tblPaymentPlanCaseFee"
  <IndexInfoItem("PK_tblPaymentPlanCaseFee", "", True, True, True, "tblPaymentPlanCaseFee", "PaymentPlanCaseFeeID"), _
  Description("Load a collection based on the PK_tblPaymentPlanCaseFee index on the PaymentPlanCaseFeeID column (PRIMARY KEY)"), _
  System.ComponentModel.Category("IndexBasedLoadBy")> _
  Public Overridable Function LoadByPaymentPlanCaseFeeID(ByVal pPaymentPlanCaseFeeID As Integer) As Integer
    ' The key goes in as the @PaymentPlanCaseFeeID parameter rather than being joined into the
    ' text. The NOLOCK table hint lets SQL Server read without shared locks, so rows from
    ' uncommitted transactions can be returned.
    Dim sSQL As String = "SELECT " & GetCSVListofDBFields() & " FROM " & GetTableName & " WITH (NOLOCK) WHERE PaymentPlanCaseFeeID = @PaymentPlanCaseFeeID"
    Dim cmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
    Try
      cmd.Parameters.Add(_DB.Param("@PaymentPlanCaseFeeID", pPaymentPlanCaseFeeID))
      ' The function returns whatever the base Load reports for this command.
      Dim RetVal As Integer = Load(cmd)
      Return RetVal
    Finally
      ' Disposing in Finally releases the command even when Load throws.
      cmd.Dispose()
    End Try
  End Function

#End Region

#Region "Index based get routine for tblPaymentPlanCaseFee"
  <Description("Get an object in this collection based on the PK_tblPaymentPlanCaseFee index on the PaymentPlanCaseFeeID column (PRIMARY KEY)"), _
  System.ComponentModel.Category("IndexBasedGetBy")> _
  Public Overridable Function GetByPaymentPlanCaseFeeID(ByVal pPaymentPlanCaseFeeID As Integer) As cPaymentPlanCaseFee
    ' Searches only items already in the collection and issues no query. It returns Nothing when
    ' no item matches and the first match in enumeration order if the key appears more than once.
    Return (From Item In Me _
            Where Item.PaymentPlanCaseFeeID = pPaymentPlanCaseFeeID).FirstOrDefault
  End Function
#End Region

#Region "Properties for parent objects (ForeignKeyParent properties)"
  ''' <summary>
  ''' Stays Nothing unless assigned; the setter below stores the reference without change tracking
  ''' or events, and ParentCaseFee works the same way.
  ''' </summary>
  Protected _FKP_PaymentPlan As cPaymentPlan = Nothing
  <Description("Returns a Single cPaymentPlan Item from tblPaymentPlan (Stores information about a payment plan.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
  ForeignKeyTable("tblPaymentPlanCaseFee", "PaymentPlanID", "tblPaymentPlanCaseFee", "PaymentPlanID", ParentLink:=True, CascadeSave:=True), _
  Bindable(False), ListBindable(False), Browsable(False), _
  System.ComponentModel.Category("ForeignKeyParent")> _
  Public Overridable Property ParentPaymentPlan() As cPaymentPlan
    Get
      Return _FKP_PaymentPlan
    End Get
    Set(ByVal Value As cPaymentPlan)
      _FKP_PaymentPlan = Value
    End Set
  End Property

  Protected _FKP_CaseFee As cCaseFee = Nothing
  <Description("Returns a Single cCaseFee Item from tblCaseFee (Links fees to cases and stores other case fee calculation information.) based on the parent loaded from this Collection, Will be nothing if not loaded as a child!"), _
  ForeignKeyTable("tblPaymentPlanCaseFee", "CaseFeeID", "tblPaymentPlanCaseFee", "CaseFeeID", ParentLink:=True, CascadeSave:=True), _
  Bindable(False), ListBindable(False), Browsable(False), _
  System.ComponentModel.Category("ForeignKeyParent")> _
  Public Overridable Property ParentCaseFee() As cCaseFee
    Get
      Return _FKP_CaseFee
    End Get
    Set(ByVal Value As cCaseFee)
      _FKP_CaseFee = Value
    End Set
  End Property
#End Region  'Properties for parent objects (ForeignKeyParent properties)

  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    ' The base disposes first, then the parent and cGlobal references are set to Nothing so this
    ' collection no longer holds them.
    MyBase.Dispose(disposing)
    _FKP_PaymentPlan = Nothing
    _FKP_CaseFee = Nothing
    _GlobalClass = Nothing
  End Sub

End Class  '  cBasePaymentPlanCaseFees
