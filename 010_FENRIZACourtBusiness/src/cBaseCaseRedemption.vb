Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo
''' <summary>
''' Base row class for tblCaseRedemption: one field per column that cCaseRedemption and its callers use, with a change
''' event per field. The FENRIZATableInfo and DBColumn attributes give FENRIZABaseClassItem the table and
''' column names it builds its SELECT, INSERT, UPDATE and DELETE statements from.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblCaseRedemption", _
              "tblCaseRedemption", _
              FENRIZATableInfo.eClassType.Normal, _
              FENRIZATableInfo.eCollectionOrItem.Item, _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cCaseRedemption", _
              CollectionClassName:="cCaseRedemptions", _
              IsAdminClass:=False, _
              HasGlobalPointer:=True, _
              IsSettingsClass:=False)> _
<DescriptionAttribute("Individual Row Class for the tblCaseRedemption Table")> _
Public MustInherit Class cBaseCaseRedemption
    Inherits FENRIZABaseClassItem

    Protected _GlobalClass As cGlobal = Nothing
    Protected _CaseRedemptionID As Integer = 0
    Protected _CaseID As Integer = 0
    Protected _FinalRedemptionAmountDue As Decimal = 0D
    Protected _InterestPerDiem As Decimal = 0D
    Protected _LienAmount As Decimal = 0D
    Protected _Priority As Integer = 0
    Protected _PublicTrusteeFees As Decimal = 0D
    Protected _RedemptionEndDate As Date = Date.MinValue
    Protected _RedemptionPaymentReceivedDate As Date = Date.MinValue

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
    Public Overridable ReadOnly Property ParentCaseRedemptions() As cCaseRedemptions
        Get
            Return CType(Me.ParentCollection, cCaseRedemptions)
        End Get
    End Property

#End Region

#Region " Properties "

    ''' <summary>
    ''' Gets or sets the ID value for the underlying database record
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _CaseRedemptionID
        End Get
        Set(ByVal Value As Integer)
            _CaseRedemptionID = Value
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CaseRedemptionID" field changes.</summary>
    Public Event CaseRedemptionIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="CaseRedemptionID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseRedemptionID")> _
    Public Overridable Property CaseRedemptionID() As Integer
        Get
            Return _CaseRedemptionID
        End Get
        Set(ByVal Value As Integer)
            If _CaseRedemptionID <> Value Then
                Me.ValueChanged("CaseRedemptionID", _CaseRedemptionID, Value)
                _CaseRedemptionID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CaseRedemptionIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CaseID" field changes.</summary>
    Public Event CaseIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="CaseID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID")> _
    Public Overridable Property CaseID() As Integer
        Get
            Return _CaseID
        End Get
        Set(ByVal Value As Integer)
            If _CaseID <> Value Then
                Me.ValueChanged("CaseID", _CaseID, Value)
                _CaseID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CaseIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "FinalRedemptionAmountDue" field changes.</summary>
    Public Event FinalRedemptionAmountDueChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Currency, PrimaryKey:=False, Description:="FinalRedemptionAmountDue", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="FinalRedemptionAmountDue")> _
    Public Overridable Property FinalRedemptionAmountDue() As Decimal
        Get
            Return _FinalRedemptionAmountDue
        End Get
        Set(ByVal Value As Decimal)
            If _FinalRedemptionAmountDue <> Value Then
                Me.ValueChanged("FinalRedemptionAmountDue", _FinalRedemptionAmountDue, Value)
                _FinalRedemptionAmountDue = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent FinalRedemptionAmountDueChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "InterestPerDiem" field changes.</summary>
    Public Event InterestPerDiemChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Currency, PrimaryKey:=False, Description:="InterestPerDiem", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="InterestPerDiem")> _
    Public Overridable Property InterestPerDiem() As Decimal
        Get
            Return _InterestPerDiem
        End Get
        Set(ByVal Value As Decimal)
            If _InterestPerDiem <> Value Then
                Me.ValueChanged("InterestPerDiem", _InterestPerDiem, Value)
                _InterestPerDiem = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent InterestPerDiemChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "LienAmount" field changes.</summary>
    Public Event LienAmountChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Currency, PrimaryKey:=False, Description:="LienAmount", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="LienAmount")> _
    Public Overridable Property LienAmount() As Decimal
        Get
            Return _LienAmount
        End Get
        Set(ByVal Value As Decimal)
            If _LienAmount <> Value Then
                Me.ValueChanged("LienAmount", _LienAmount, Value)
                _LienAmount = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent LienAmountChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Priority" field changes.</summary>
    Public Event PriorityChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="Priority", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="Priority")> _
    Public Overridable Property Priority() As Integer
        Get
            Return _Priority
        End Get
        Set(ByVal Value As Integer)
            If _Priority <> Value Then
                Me.ValueChanged("Priority", _Priority, Value)
                _Priority = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PriorityChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PublicTrusteeFees" field changes.</summary>
    Public Event PublicTrusteeFeesChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Currency, PrimaryKey:=False, Description:="PublicTrusteeFees", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="PublicTrusteeFees")> _
    Public Overridable Property PublicTrusteeFees() As Decimal
        Get
            Return _PublicTrusteeFees
        End Get
        Set(ByVal Value As Decimal)
            If _PublicTrusteeFees <> Value Then
                Me.ValueChanged("PublicTrusteeFees", _PublicTrusteeFees, Value)
                _PublicTrusteeFees = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PublicTrusteeFeesChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "RedemptionEndDate" field changes.</summary>
    Public Event RedemptionEndDateChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="RedemptionEndDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="RedemptionEndDate")> _
    Public Overridable Property RedemptionEndDate() As Date
        Get
            Return _RedemptionEndDate
        End Get
        Set(ByVal Value As Date)
            If _RedemptionEndDate <> Value Then
                Me.ValueChanged("RedemptionEndDate", _RedemptionEndDate, Value)
                _RedemptionEndDate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent RedemptionEndDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "RedemptionPaymentReceivedDate" field changes.</summary>
    Public Event RedemptionPaymentReceivedDateChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="RedemptionPaymentReceivedDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="RedemptionPaymentReceivedDate")> _
    Public Overridable Property RedemptionPaymentReceivedDate() As Date
        Get
            Return _RedemptionPaymentReceivedDate
        End Get
        Set(ByVal Value As Date)
            If _RedemptionPaymentReceivedDate <> Value Then
                Me.ValueChanged("RedemptionPaymentReceivedDate", _RedemptionPaymentReceivedDate, Value)
                _RedemptionPaymentReceivedDate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent RedemptionPaymentReceivedDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
