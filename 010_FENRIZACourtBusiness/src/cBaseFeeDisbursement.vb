Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo
''' <summary>
''' Base row class for tblFeeDisbursement: one field per column that cFeeDisbursement and its callers use, with a change
''' event per field. The FENRIZATableInfo and DBColumn attributes give FENRIZABaseClassItem the table and
''' column names it builds its SELECT, INSERT, UPDATE and DELETE statements from.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblFeeDisbursement", _
              "tblFeeDisbursement", _
              FENRIZATableInfo.eClassType.Normal, _
              FENRIZATableInfo.eCollectionOrItem.Item, _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cFeeDisbursement", _
              CollectionClassName:="cFeeDisbursements", _
              IsAdminClass:=False, _
              HasGlobalPointer:=True, _
              IsSettingsClass:=False)> _
<DescriptionAttribute("Individual Row Class for the tblFeeDisbursement Table")> _
Public MustInherit Class cBaseFeeDisbursement
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Holds a cGlobal only when the constructor was given one that is not GlobalsShared. While it
    ''' is Nothing, the GlobalClass property falls back to GlobalsShared. Dispose sets it back to
    ''' Nothing.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' Codes of eFeeCalculationType, numbered in the order listed.
    ''' </summary>
    Public Enum eFeeCalculationType As Short
        ''' <summary>
        ''' The codes are numbered explicitly and kept in a Short, which matches the Int16
        ''' FeeCalculationType column. Renumbering a member would change how existing stored codes
        ''' are read. A new member added after FeeCalculationType code 11 leaves every existing code
        ''' unchanged.
        ''' </summary>
        ByDisbursementPriority = 0
        FixedAmount = 1
        FixedPercentageOfDesignatedDisbursementBaseAmount = 2
        FixedPercentageOfBaseAmountIgnoreOtherDisbursements = 3
        PercentLimitFromBaseAmount = 4
        PercentDisburseFromBaseAmountRemainder = 5
        PercentDisburseFromBaseFineAmountRemainder = 6
        PercentDisburseFromPointTotalClearedAmount = 7
        PercentDisbursementDistributionByPercentOfEndDate = 8
        ''' <summary>
        ''' The names in this enum follow more than one naming style. Treat each name only as a
        ''' label for its number, because the code here does not define what any calculation does.
        ''' </summary>
        FIVEPERCNT_INTEREST_CALCULATION = 9
        eInterestRate = 10
        FeeCalcLater = 11
    End Enum
    ''' <summary>
    ''' This backing field is shared by two properties, ID and FeeDisbursementID. A write through ID
    ''' changes the same value that FeeDisbursementID returns, but that write goes around the change
    ''' tracking in the FeeDisbursementID setter.
    ''' </summary>
    Protected _FeeDisbursementID As Integer = 0
    Protected _FeeID As Integer = 0
    Protected _MasterGLID As Integer = 0
    ''' <summary>
    ''' Both effective-date fields start at Date.MinValue rather than Nothing. A row whose dates
    ''' were never set therefore reports Date.MinValue. Callers that look for a missing date have to
    ''' compare against Date.MinValue.
    ''' </summary>
    Protected _EndEffectiveDate As Date = Date.MinValue
    ''' <summary>
    ''' Active starts as False, so a newly built row is inactive until a caller or a load sets it.
    ''' </summary>
    Protected _Active As Boolean = False
    Protected _AgencyID As Integer = 0
    ''' <summary>
    ''' The string fields start as String.Empty. VB's &lt;&gt; operator treats Nothing and an empty
    ''' string as equal. So setting one of these properties to Nothing while it still holds
    ''' String.Empty is not seen as a change: no ValueChanged call and no event.
    ''' </summary>
    Protected _CustomFeeCalculation As String = String.Empty
    Protected _DisbursementCode As String = String.Empty
    Protected _DisbursementPriority As Integer = 0
    ''' <summary>
    ''' The Decimal amounts start at 0D. Decimal equality ignores trailing zeros, so later assigning
    ''' 0.00D to an untouched field is treated as no change.
    ''' </summary>
    Protected _FeeBaseAmount As Decimal = 0D
    Protected _FeeBasedOn As String = String.Empty
    ''' <summary>
    ''' FeeCalculationType and FeeDisbursementType are stored as plain Int16 values. Nothing in this
    ''' class ties them to eFeeCalculationType or checks their range. Any Short, for example 42, is
    ''' accepted and stored as it is.
    ''' </summary>
    Protected _FeeCalculationType As Int16 = 0
    Protected _FeeDisbursementType As Int16 = 0
    Protected _FeePercentage As Decimal = 0D
    Protected _InterestTypeDisbursementID As Integer = 0
    Protected _JurisdictionID As Integer = 0
    Protected _PaymentPriority As Integer = 0
    Protected _ProratedFeeBaseAmount As Decimal = 0D
    Protected _StartEffectiveDate As Date = Date.MinValue
    Protected _TransferMasterGLID As Integer = 0
    Protected _CountAtFeeBaseAmount As Decimal = 0D
    Protected _FeeAdditionalAmount As Decimal = 0D

    ''' <summary>
    ''' Gets the cGlobal reference on this instance or the shared one.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' A per-instance cGlobal takes priority. Without one, GlobalsShared is read again on
            ' every call. An object built without its own cGlobal therefore always sees whatever
            ' GlobalsShared refers to at the moment of the call, not what it referred to at
            ' construction.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

#Region " New and Initializers "

    ''' <summary>
    ''' The database is passed to the base constructor first. After that, the global and database
    ''' references are stored only when they differ from the shared ones. Init runs last so it sees
    ''' the final state.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' When pGlobal is Nothing or is the same object as GlobalsShared, _GlobalClass stays
        ' Nothing, and GlobalClass resolves through the shared fallback instead of holding its own
        ' copy of the reference.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' _DB_ is assigned only for a non-Nothing connection that is not DataBaseShared. Passing
        ' DataBaseShared or Nothing leaves _DB_ as the base constructor set it.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Init is called after both reference checks. Anything Init reads through GlobalClass or
        ' _DB_ already reflects the constructor arguments. Moving this call above the checks would
        ' let Init see the shared objects instead of the ones passed in.
        Me.Init()
    End Sub

    ''' <summary>
    ''' The parameterless path never sets _GlobalClass. GlobalClass therefore always returns
    ''' GlobalsShared for such an instance until a subclass assigns the field.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.Init()
    End Sub

#End Region

#Region " Parent Collection Property "

    ''' <summary>
    ''' The attributes hide this property from data binding and property grids. It is a navigation
    ''' aid, not a column, and carries no DBColumn attribute.
    ''' </summary>
    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.BrowsableAttribute(False)> _
    <DescriptionAttribute("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentFeeDisbursements() As cFeeDisbursements
        Get
            ' CType returns Nothing when ParentCollection is Nothing. It throws
            ' InvalidCastException when the parent is a collection of some other type, so this
            ' property assumes the row was added to a cFeeDisbursements.
            Return CType(Me.ParentCollection, cFeeDisbursements)
        End Get
    End Property

#End Region

#Region " Properties "

    ''' <summary>
    ''' Gets or sets the ID value for the underlying database record
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            ' ID reads the same field as FeeDisbursementID, so both always return the same number.
            Return _FeeDisbursementID
        End Get
        Set(ByVal Value As Integer)
            ' Unlike the FeeDisbursementID setter, this write skips ValueChanged and
            ' FeeDisbursementIDChanged. Changing the key through ID leaves no change record here
            ' and notifies no listeners.
            _FeeDisbursementID = Value
        End Set
    End Property

    ''' <summary>Event fired when the value in the "FeeDisbursementID" field changes.</summary>
    Public Event FeeDisbursementIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="FeeDisbursementID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="FeeDisbursementID")> _
    Public Overridable Property FeeDisbursementID() As Integer
        Get
            Return _FeeDisbursementID
        End Get
        Set(ByVal Value As Integer)
            ' Every field setter in this class follows the same order. Assigning the value it
            ' already holds does nothing. Otherwise ValueChanged gets the old and new values
            ' before the field is overwritten, then the field is updated, then the field's event
            ' fires unless _bSuppressDirty is True.
            If _FeeDisbursementID <> Value Then
                ' ValueChanged must run before the assignment. If the two lines were swapped, it
                ' would receive the new value twice, for example 7 and 7 instead of 0 and 7.
                Me.ValueChanged("FeeDisbursementID", _FeeDisbursementID, Value)
                _FeeDisbursementID = Value
                ' _bSuppressDirty only controls the event. ValueChanged has already been called
                ' for the change whether or not the flag is set.
                If Not Me._bSuppressDirty Then
                    RaiseEvent FeeDisbursementIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "FeeID" field changes.</summary>
    Public Event FeeIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="FeeID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="FeeID")> _
    Public Overridable Property FeeID() As Integer
        Get
            Return _FeeID
        End Get
        Set(ByVal Value As Integer)
            ' FeeID follows the same steps. Setting it from 0 to 15 calls ValueChanged("FeeID", 0,
            ' 15), stores 15, and raises FeeIDChanged when events are not suppressed. Setting 15 a
            ' second time does nothing.
            If _FeeID <> Value Then
                Me.ValueChanged("FeeID", _FeeID, Value)
                _FeeID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent FeeIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "MasterGLID" field changes.</summary>
    Public Event MasterGLIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="MasterGLID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="MasterGLID")> _
    Public Overridable Property MasterGLID() As Integer
        Get
            Return _MasterGLID
        End Get
        Set(ByVal Value As Integer)
            ' MasterGLID and TransferMasterGLID are separate Int32 columns with separate events. A
            ' handler listening to one is not notified when the other changes.
            If _MasterGLID <> Value Then
                Me.ValueChanged("MasterGLID", _MasterGLID, Value)
                _MasterGLID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent MasterGLIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "EndEffectiveDate" field changes.</summary>
    Public Event EndEffectiveDateChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="EndEffectiveDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="EndEffectiveDate")> _
    Public Overridable Property EndEffectiveDate() As Date
        Get
            Return _EndEffectiveDate
        End Get
        Set(ByVal Value As Date)
            ' Date comparison includes the time part. Reassigning the same calendar day with a
            ' different time of day counts as a change and raises the event.
            If _EndEffectiveDate <> Value Then
                Me.ValueChanged("EndEffectiveDate", _EndEffectiveDate, Value)
                _EndEffectiveDate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent EndEffectiveDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Active" field changes.</summary>
    Public Event ActiveChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Boolean, PrimaryKey:=False, Description:="Active", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Active")> _
    Public Overridable Property Active() As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal Value As Boolean)
            ' For a Boolean, every assignment that passes the check flips the value. Setting True
            ' on a new row calls ValueChanged("Active", False, True).
            If _Active <> Value Then
                Me.ValueChanged("Active", _Active, Value)
                _Active = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent ActiveChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "AgencyID" field changes.</summary>
    Public Event AgencyIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="AgencyID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="AgencyID")> _
    Public Overridable Property AgencyID() As Integer
        Get
            Return _AgencyID
        End Get
        Set(ByVal Value As Integer)
            If _AgencyID <> Value Then
                Me.ValueChanged("AgencyID", _AgencyID, Value)
                _AgencyID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent AgencyIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CustomFeeCalculation" field changes.</summary>
    Public Event CustomFeeCalculationChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="CustomFeeCalculation", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CustomFeeCalculation")> _
    Public Overridable Property CustomFeeCalculation() As String
        Get
            Return _CustomFeeCalculation
        End Get
        Set(ByVal Value As String)
            ' The column is declared as varchar with MaxLength 255, but the setter does not check
            ' length. A longer string is stored here without complaint, and only the database step
            ' later acts on the limit.
            If _CustomFeeCalculation <> Value Then
                Me.ValueChanged("CustomFeeCalculation", _CustomFeeCalculation, Value)
                _CustomFeeCalculation = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CustomFeeCalculationChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "DisbursementCode" field changes.</summary>
    Public Event DisbursementCodeChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="DisbursementCode", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DisbursementCode")> _
    Public Overridable Property DisbursementCode() As String
        Get
            Return _DisbursementCode
        End Get
        Set(ByVal Value As String)
            ' DisbursementCode comparison is ordinal and case-sensitive under VB's default Option
            ' Compare Binary. Changing "abc" to "ABC" counts as a change.
            If _DisbursementCode <> Value Then
                Me.ValueChanged("DisbursementCode", _DisbursementCode, Value)
                _DisbursementCode = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent DisbursementCodeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "DisbursementPriority" field changes.</summary>
    Public Event DisbursementPriorityChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="DisbursementPriority", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DisbursementPriority")> _
    Public Overridable Property DisbursementPriority() As Integer
        Get
            Return _DisbursementPriority
        End Get
        Set(ByVal Value As Integer)
            ' DisbursementPriority and PaymentPriority are independent integers. Nothing here
            ' keeps them unique or ordered across the rows of a collection.
            If _DisbursementPriority <> Value Then
                Me.ValueChanged("DisbursementPriority", _DisbursementPriority, Value)
                _DisbursementPriority = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent DisbursementPriorityChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "FeeBaseAmount" field changes.</summary>
    Public Event FeeBaseAmountChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Currency, PrimaryKey:=False, Description:="FeeBaseAmount", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="FeeBaseAmount")> _
    Public Overridable Property FeeBaseAmount() As Decimal
        Get
            Return _FeeBaseAmount
        End Get
        Set(ByVal Value As Decimal)
            ' Decimal comparison is by value, so 10.5D and 10.50D are equal and no change is
            ' recorded. Going from 10.50D to 10.51D calls ValueChanged with both amounts.
            If _FeeBaseAmount <> Value Then
                Me.ValueChanged("FeeBaseAmount", _FeeBaseAmount, Value)
                _FeeBaseAmount = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent FeeBaseAmountChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "FeeBasedOn" field changes.</summary>
    Public Event FeeBasedOnChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="FeeBasedOn", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FeeBasedOn")> _
    Public Overridable Property FeeBasedOn() As String
        Get
            Return _FeeBasedOn
        End Get
        Set(ByVal Value As String)
            ' FeeBasedOn is free text of up to 255 characters in the column definition. This class
            ' does not interpret its contents.
            If _FeeBasedOn <> Value Then
                Me.ValueChanged("FeeBasedOn", _FeeBasedOn, Value)
                _FeeBasedOn = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent FeeBasedOnChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "FeeCalculationType" field changes.</summary>
    Public Event FeeCalculationTypeChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int16, PrimaryKey:=False, Description:="FeeCalculationType", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="FeeCalculationType")> _
    Public Overridable Property FeeCalculationType() As Int16
        Get
            Return _FeeCalculationType
        End Get
        Set(ByVal Value As Int16)
            ' The comparison is on the raw Int16. Assigning
            ' CShort(eFeeCalculationType.FixedAmount) to a row that holds 1 is not a change,
            ' because that enum member is 1.
            If _FeeCalculationType <> Value Then
                Me.ValueChanged("FeeCalculationType", _FeeCalculationType, Value)
                _FeeCalculationType = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent FeeCalculationTypeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "FeeDisbursementType" field changes.</summary>
    Public Event FeeDisbursementTypeChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int16, PrimaryKey:=False, Description:="FeeDisbursementType", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="FeeDisbursementType")> _
    Public Overridable Property FeeDisbursementType() As Int16
        Get
            Return _FeeDisbursementType
        End Get
        Set(ByVal Value As Int16)
            ' FeeDisbursementType has no enum in this class. Its codes are plain Short values with
            ' no validation here.
            If _FeeDisbursementType <> Value Then
                Me.ValueChanged("FeeDisbursementType", _FeeDisbursementType, Value)
                _FeeDisbursementType = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent FeeDisbursementTypeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "FeePercentage" field changes.</summary>
    Public Event FeePercentageChanged As System.EventHandler

    ''' <summary>
    ''' FeePercentage is mapped to a money column with DbType.Currency, the same as the amount
    ''' fields. It keeps full Decimal precision in memory, and only the database column type decides
    ''' how it is stored.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Currency, PrimaryKey:=False, Description:="FeePercentage", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="FeePercentage")> _
    Public Overridable Property FeePercentage() As Decimal
        Get
            Return _FeePercentage
        End Get
        Set(ByVal Value As Decimal)
            If _FeePercentage <> Value Then
                Me.ValueChanged("FeePercentage", _FeePercentage, Value)
                _FeePercentage = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent FeePercentageChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "InterestTypeDisbursementID" field changes.</summary>
    Public Event InterestTypeDisbursementIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="InterestTypeDisbursementID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="InterestTypeDisbursementID")> _
    Public Overridable Property InterestTypeDisbursementID() As Integer
        Get
            Return _InterestTypeDisbursementID
        End Get
        Set(ByVal Value As Integer)
            ' InterestTypeDisbursementID is stored as a plain integer. The setter does not check
            ' that it refers to an existing disbursement row, and 0 is its unset default.
            If _InterestTypeDisbursementID <> Value Then
                Me.ValueChanged("InterestTypeDisbursementID", _InterestTypeDisbursementID, Value)
                _InterestTypeDisbursementID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent InterestTypeDisbursementIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "JurisdictionID" field changes.</summary>
    Public Event JurisdictionIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="JurisdictionID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="JurisdictionID")> _
    Public Overridable Property JurisdictionID() As Integer
        Get
            Return _JurisdictionID
        End Get
        Set(ByVal Value As Integer)
            ' AgencyID and JurisdictionID follow the same pattern as the other integer keys. They
            ' default to 0 and are not checked against any other table here.
            If _JurisdictionID <> Value Then
                Me.ValueChanged("JurisdictionID", _JurisdictionID, Value)
                _JurisdictionID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent JurisdictionIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PaymentPriority" field changes.</summary>
    Public Event PaymentPriorityChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="PaymentPriority", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PaymentPriority")> _
    Public Overridable Property PaymentPriority() As Integer
        Get
            Return _PaymentPriority
        End Get
        Set(ByVal Value As Integer)
            If _PaymentPriority <> Value Then
                Me.ValueChanged("PaymentPriority", _PaymentPriority, Value)
                _PaymentPriority = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PaymentPriorityChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "ProratedFeeBaseAmount" field changes.</summary>
    Public Event ProratedFeeBaseAmountChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Currency, PrimaryKey:=False, Description:="ProratedFeeBaseAmount", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="ProratedFeeBaseAmount")> _
    Public Overridable Property ProratedFeeBaseAmount() As Decimal
        Get
            Return _ProratedFeeBaseAmount
        End Get
        Set(ByVal Value As Decimal)
            ' ProratedFeeBaseAmount is kept separately from FeeBaseAmount. Changing one does not
            ' update the other or raise the other's event.
            If _ProratedFeeBaseAmount <> Value Then
                Me.ValueChanged("ProratedFeeBaseAmount", _ProratedFeeBaseAmount, Value)
                _ProratedFeeBaseAmount = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent ProratedFeeBaseAmountChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "StartEffectiveDate" field changes.</summary>
    Public Event StartEffectiveDateChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="StartEffectiveDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="StartEffectiveDate")> _
    Public Overridable Property StartEffectiveDate() As Date
        Get
            Return _StartEffectiveDate
        End Get
        Set(ByVal Value As Date)
            ' StartEffectiveDate is not checked against EndEffectiveDate. A start later than the
            ' end is stored without error.
            If _StartEffectiveDate <> Value Then
                Me.ValueChanged("StartEffectiveDate", _StartEffectiveDate, Value)
                _StartEffectiveDate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent StartEffectiveDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "TransferMasterGLID" field changes.</summary>
    Public Event TransferMasterGLIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="TransferMasterGLID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="TransferMasterGLID")> _
    Public Overridable Property TransferMasterGLID() As Integer
        Get
            Return _TransferMasterGLID
        End Get
        Set(ByVal Value As Integer)
            If _TransferMasterGLID <> Value Then
                Me.ValueChanged("TransferMasterGLID", _TransferMasterGLID, Value)
                _TransferMasterGLID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent TransferMasterGLIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CountAtFeeBaseAmount" field changes.</summary>
    Public Event CountAtFeeBaseAmountChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Currency, PrimaryKey:=False, Description:="CountAtFeeBaseAmount", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="CountAtFeeBaseAmount")> _
    Public Overridable Property CountAtFeeBaseAmount() As Decimal
        Get
            Return _CountAtFeeBaseAmount
        End Get
        Set(ByVal Value As Decimal)
            ' CountAtFeeBaseAmount is a Decimal mapped to a money column even though its name
            ' suggests a count. Fractional values such as 2.5D are stored as given.
            If _CountAtFeeBaseAmount <> Value Then
                Me.ValueChanged("CountAtFeeBaseAmount", _CountAtFeeBaseAmount, Value)
                _CountAtFeeBaseAmount = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CountAtFeeBaseAmountChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "FeeAdditionalAmount" field changes.</summary>
    Public Event FeeAdditionalAmountChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Currency, PrimaryKey:=False, Description:="FeeAdditionalAmount", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="FeeAdditionalAmount")> _
    Public Overridable Property FeeAdditionalAmount() As Decimal
        Get
            Return _FeeAdditionalAmount
        End Get
        Set(ByVal Value As Decimal)
            ' FeeAdditionalAmount is the last field, and its setter follows the same compare,
            ' record, assign, notify order. A new field added here should keep that order so
            ' change tracking and events stay consistent.
            If _FeeAdditionalAmount <> Value Then
                Me.ValueChanged("FeeAdditionalAmount", _FeeAdditionalAmount, Value)
                _FeeAdditionalAmount = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent FeeAdditionalAmountChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' The base class is disposed first, then the per-instance cGlobal reference is dropped. After
    ''' Dispose, GlobalClass returns GlobalsShared rather than the object passed to the constructor.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
