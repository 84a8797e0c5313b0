Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo
''' <summary>
''' Base row class for tblPaymentPlan: one field per column that cPaymentPlan and its callers use, with a change
''' event per field. The FENRIZATableInfo and DBColumn attributes give FENRIZABaseClassItem the table and
''' column names it builds its SELECT, INSERT, UPDATE and DELETE statements from.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblPaymentPlan", _
              "tblPaymentPlan", _
              FENRIZATableInfo.eClassType.Normal, _
              FENRIZATableInfo.eCollectionOrItem.Item, _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cPaymentPlan", _
              CollectionClassName:="cPaymentPlans", _
              IsAdminClass:=False, _
              HasGlobalPointer:=True, _
              IsSettingsClass:=False)> _
<DescriptionAttribute("Individual Row Class for the tblPaymentPlan Table")> _
Public MustInherit Class cBasePaymentPlan
    Inherits FENRIZABaseClassItem

    Protected _GlobalClass As cGlobal = Nothing
    Protected _PaymentPlanID As Integer = 0
    Protected _SentToCollections As Boolean = False

    ''' <summary>
    ''' Gets the cGlobal reference on this instance or the shared one.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

#Region " New and Initializers "

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        Me.Init()
    End Sub

    Public Sub New()
        MyBase.New()
        Me.Init()
    End Sub

#End Region

#Region " Parent Collection Property "

    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.BrowsableAttribute(False)> _
    <DescriptionAttribute("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentPaymentPlans() As cPaymentPlans
        Get
            Return CType(Me.ParentCollection, cPaymentPlans)
        End Get
    End Property

#End Region

#Region " Properties "

    ''' <summary>
    ''' Gets or sets the ID value for the underlying database record
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _PaymentPlanID
        End Get
        Set(ByVal Value As Integer)
            _PaymentPlanID = Value
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PaymentPlanID" field changes.</summary>
    Public Event PaymentPlanIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="PaymentPlanID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PaymentPlanID")> _
    Public Overridable Property PaymentPlanID() As Integer
        Get
            Return _PaymentPlanID
        End Get
        Set(ByVal Value As Integer)
            If _PaymentPlanID <> Value Then
                Me.ValueChanged("PaymentPlanID", _PaymentPlanID, Value)
                _PaymentPlanID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PaymentPlanIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "SentToCollections" field changes.</summary>
    Public Event SentToCollectionsChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Boolean, PrimaryKey:=False, Description:="SentToCollections", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="SentToCollections")> _
    Public Overridable Property SentToCollections() As Boolean
        Get
            Return _SentToCollections
        End Get
        Set(ByVal Value As Boolean)
            If _SentToCollections <> Value Then
                Me.ValueChanged("SentToCollections", _SentToCollections, Value)
                _SentToCollections = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent SentToCollectionsChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

#Region " Foreign Key Child Collections "

    Protected _FKT_Transactions As cTransactions = Nothing

    <ForeignKeyTable("tblTransaction", "PaymentPlanID", "tblPaymentPlan", "PaymentPlanID", CascadeSave:=True), _
     DescriptionAttribute("Returns the rows whose PaymentPlanID is this row's PaymentPlanID"), CategoryAttribute("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property Transactions() As cTransactions
        Get
            If _FKT_Transactions Is Nothing Then
                _FKT_Transactions = New cTransactions(_DB_, _GlobalClass)
                If Me.ID > 0 Then
                    Dim strCommandText As String = "SELECT " + _FKT_Transactions.GetCSVListofDBFields() + " FROM " + _FKT_Transactions.GetTableName() + " WITH (NOLOCK) WHERE PaymentPlanID = @PaymentPlanID"
                    Dim dbCmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(strCommandText)
                    dbCmd.Parameters.Add(MyBase._DB.Param("@PaymentPlanID", _PaymentPlanID))
                    _FKT_Transactions.Load(dbCmd)
                    dbCmd.Dispose()
                End If
                _FKT_Transactions.ParentItem = Me
                InitChildClass(_FKT_Transactions)
            End If
            Return _FKT_Transactions
        End Get
    End Property

#End Region

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKT_Transactions = Nothing
        _GlobalClass = Nothing
    End Sub

End Class
