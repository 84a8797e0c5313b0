Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting
Imports ElvaRo
Imports cFENRIZASharedFunctions.modSharedFunctions
Imports System.ComponentModel

#Region "Individual cBaseCaseBond Row Class"
''' <summary>
''' This is the row class for one tblCaseBond record. Every column setter follows the same order: it
''' leaves when the value is unchanged, checks string length, calls ValueChanged with the old and
''' new values, and stores the value, trimming strings. It then raises the field's Changed event
''' unless _bSuppressDirty is set. The class is MustInherit, and the concrete class must be
''' cCaseBond or derive from it, because the child-collection properties cast Me to cCaseBond.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblCaseBond", "Primary storage for Bonds, desptie the name there is no Bond table, this contains all bond related information.", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseBond", CollectionClassName:="cCaseBonds", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Category("Foreign Parents")> _
<Description("Primary storage for Bonds, desptie the name there is no Bond table, this contains all bond related information. - Individual Row Class for the tblCaseBond Table")> _
Public MustInherit Class cBaseCaseBond : Inherits FENRIZABaseClassItem
#Region "Class Local Variables"
    ''' <summary>
    ''' A new row starts with 0, empty strings, False and Date.MinValue. The column defaults
    ''' declared on the properties below are not applied to these fields.
    ''' </summary>
    Protected _CaseBondID As Integer = 0
    ''' <summary>
    ''' CaseID, CaseChargeID, CaseProcessActionID and BondTypeID start at 0, the same value their
    ''' column attributes declare as default ((0)). A row built here and a row inserted with
    ''' database defaults therefore hold the same link values until someone assigns them.
    ''' </summary>
    Protected _CaseID As Integer = 0
    Protected _CaseChargeID As Integer = 0
    Protected _CaseProcessActionID As Integer = 0
    Protected _BondTypeID As Integer = 0
    ''' <summary>
    ''' Every String field starts as String.Empty. Visual Basic string equality treats Nothing and
    ''' an empty string as equal, so assigning Nothing to any of these fields on a fresh row exits
    ''' at the setter's first line. Nothing is recorded, no event fires and no exception is thrown.
    ''' </summary>
    Protected _BookingNumber As String = String.Empty
    Protected _BondNumber As String = String.Empty
    ''' <summary>
    ''' The six Decimal amount fields (amount, paid, available, released, realized, motioned) all
    ''' start at 0 and are independent of one another. Each is written only by its own setter, and
    ''' no setter in this class adjusts a second amount when one changes.
    ''' </summary>
    Protected _BondAmount As Decimal = 0
    Protected _BondAmountPaid As Decimal = 0
    Protected _BondAmountAvailable As Decimal = 0
    Protected _BondAmountReleased As Decimal = 0
    Protected _BondAmountRealized As Decimal = 0
    ''' <summary>
    ''' _BondStatus holds the status text as given, trimmed and limited to 50 characters. No member
    ''' of this class reads it to branch on the bond's state.
    ''' </summary>
    Protected _BondStatus As String = String.Empty
    ''' <summary>
    ''' _Blanket, _CanReleaseEstreated and _NonCase are the three Boolean columns. Each starts
    ''' False, which matches the ((0)) default declared on its attribute.
    ''' </summary>
    Protected _Blanket As Boolean = False
    Protected _InsurancePartyID As Integer = 0
    ''' <summary>
    ''' The depositor, defendant and assigned-to blocks each pair a party ID with name and address
    ''' text. The setters keep every field separate, so changing a party ID leaves that block's name
    ''' and address text exactly as it was, and the text can describe a different party until it is
    ''' assigned too.
    ''' </summary>
    Protected _DepositorPartyID As Integer = 0
    Protected _DepositorName As String = String.Empty
    Protected _DepositorAddress1 As String = String.Empty
    Protected _DepositorAddress2 As String = String.Empty
    Protected _DepositorCity As String = String.Empty
    Protected _DepositorState As String = String.Empty
    Protected _DepositorZip As String = String.Empty
    Protected _DepositorCountry As String = String.Empty
    ''' <summary>
    ''' The defendant block has the same shape and the same length limits as the depositor block
    ''' above.
    ''' </summary>
    Protected _DefendantPartyID As Integer = 0
    Protected _DefendantName As String = String.Empty
    Protected _DefendantAddress1 As String = String.Empty
    Protected _DefendantAddress2 As String = String.Empty
    Protected _DefendantCity As String = String.Empty
    Protected _DefendantState As String = String.Empty
    Protected _DefendantZip As String = String.Empty
    Protected _DefendantCountry As String = String.Empty
    ''' <summary>
    ''' The assigned-to block repeats the same layout and the same length limits as the depositor
    ''' and defendant blocks.
    ''' </summary>
    Protected _AssignedToPartyID As Integer = 0
    Protected _AssignedToName As String = String.Empty
    Protected _AssignedToAddress1 As String = String.Empty
    Protected _AssignedToAddress2 As String = String.Empty
    Protected _AssignedToCity As String = String.Empty
    Protected _AssignedToState As String = String.Empty
    Protected _AssignedToZip As String = String.Empty
    Protected _AssignedToCountry As String = String.Empty
    ''' <summary>
    ''' _PostCaseDocketID is stored as a bare Integer. This class builds no docket object from it
    ''' and runs no query with it.
    ''' </summary>
    Protected _PostCaseDocketID As Integer = 0
    Protected _CanReleaseEstreated As Boolean = False
    ''' <summary>
    ''' Nothing for a Date is Date.MinValue, so every date field starts at that value rather than at
    ''' an empty state. Code that checks for "no date" must compare against Date.MinValue.
    ''' </summary>
    Protected _BondHearingDate As Date = Nothing
    ''' <summary>
    ''' _DateIssued and _PostDate are independent columns, and assigning one never changes the
    ''' other. A bond can therefore carry an issue date with no post date, or the reverse, and both
    ''' read as Date.MinValue until set.
    ''' </summary>
    Protected _DateIssued As Date = Nothing
    Protected _PostDate As Date = Nothing
    ''' <summary>
    ''' _PostByUserID, _ForfeitByUserID, _FinalJudgementSentByUserID, _ReleaseByUserID,
    ''' _CreateByUserID and _ModifyByUserID are plain Integers. No code in this class fills them
    ''' from a current user, so each stays 0 until it is assigned.
    ''' </summary>
    Protected _PostByUserID As Integer = 0
    ''' <summary>
    ''' _PostTransactionID, _ForfeitTransactionID and _IssuedBondTransactionID are separate
    ''' transaction links. Each is set only through its own setter, and setting one leaves the
    ''' others unchanged.
    ''' </summary>
    Protected _PostTransactionID As Integer = 0
    ''' <summary>
    ''' Int64 matches the bigint column, so receipt numbers above 2,147,483,647 fit here although
    ''' the other IDs are Integer.
    ''' </summary>
    Protected _HoldFeeReceiptNumber As Int64 = 0
    ''' <summary>
    ''' _MasterGLID is an Integer link stored as given. No lookup or validation against another
    ''' table happens in this class.
    ''' </summary>
    Protected _MasterGLID As Integer = 0
    ''' <summary>
    ''' The forfeiture date, forfeiting user and forfeiture transaction are three separate fields.
    ''' Setting the date does not fill in the user or the transaction, so a caller that records a
    ''' forfeiture must assign all three.
    ''' </summary>
    Protected _ForfeitDate As Date = Nothing
    Protected _ForfeitByUserID As Integer = 0
    Protected _ForfeitTransactionID As Integer = 0
    Protected _FinalJudgementSentDate As Date = Nothing
    Protected _FinalJudgementSentByUserID As Integer = 0
    ''' <summary>
    ''' _ReleasedDate behaves like the other date fields: it holds Date.MinValue until assigned, and
    ''' assigning the same instant again raises nothing.
    ''' </summary>
    Protected _ReleasedDate As Date = Nothing
    Protected _ReleaseByUserID As Integer = 0
    Protected _CheckID As Integer = 0
    Protected _Comment As String = String.Empty
    Protected _NonCase As Boolean = False
    Protected _IssuedBondTransactionID As Integer = 0
    Protected _BondAmountMotioned As Decimal = 0
    ''' <summary>
    ''' _OriginalCaseNumber and _OriginalCharge are plain text copies. No code here keeps them in
    ''' step with CaseID or CaseChargeID, so changing either ID leaves these two strings as they
    ''' were.
    ''' </summary>
    Protected _OriginalCaseNumber As String = String.Empty
    Protected _OriginalCharge As String = String.Empty
    ''' <summary>
    ''' _CreateByUserID and _CreateDate can be reassigned at any time. Their setters treat them like
    ''' any other column and hold no rule that they be written only once.
    ''' </summary>
    Protected _CreateByUserID As Integer = 0
    Protected _CreateDate As Date = Nothing
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Nothing
    ''' <summary>
    ''' _CaseEventID is the last column field. Its property carries Obsolete, but the field itself
    ''' is declared and stored like the other Integer fields.
    ''' </summary>
    Protected _CaseEventID As Integer = 0
#End Region
#Region "Class Property Declarations"
    ''' <summary>
    ''' _GlobalClass is set only by the two-argument constructor and cleared in Dispose. The three
    ''' child properties pass this field, not the GlobalClass property, to the collections they
    ''' create, so a Nothing here is handed down as Nothing.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' This returns the shared global whenever no separate one was supplied. Code that needs the
    ''' global should read this property, because _GlobalClass is Nothing in that case.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The test runs on every read. After Dispose clears the field, the property falls back
            ' to the shared global on its next read without any further call.
            If _GlobalClass Is Nothing Then
                ' When no separate global was kept, the shared instance is returned. Callers of
                ' this property therefore never receive Nothing from this branch unless
                ' CourtDataLayer.GlobalsShared is itself Nothing.
                Return CourtDataLayer.GlobalsShared
            Else
                ' A global passed to the constructor that differs from the shared one is returned
                ' here, so every read made through this property for this row uses that separate
                ' instance.
                Return _GlobalClass
            End If
        End Get
    End Property
    ''' <summary>
    ''' pDB and pGlobal are kept only when they differ from the shared instances. Leaving
    ''' _GlobalClass as Nothing otherwise is what makes GlobalClass fall back to
    ''' CourtDataLayer.GlobalsShared.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' The base constructor receives pDB before either check below runs. Whatever it does with
        ' the database happens first, and the two If lines then only add to or override what it
        ' left.
        MyBase.New(pDB)
        ' A Nothing pGlobal, or the shared global itself, leaves _GlobalClass as Nothing, which
        ' GlobalClass reads as "use the shared one".
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        ' _DB_ is assigned only for a non-Nothing database that is not
        ' CourtDataLayer.DataBaseShared. For the shared database or Nothing, this line leaves _DB_
        ' as the base constructor left it.
        If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then Me._DB_ = pDB
        ' Init runs last, after the database and global have been chosen.
        Me.Init()
    End Sub
    ''' <summary>
    ''' The parameterless constructor sets neither field, so GlobalClass returns
    ''' CourtDataLayer.GlobalsShared for rows built this way.
    ''' </summary>
    Public Sub New()
        ' The base class is constructed without a database, and neither _DB_ nor _GlobalClass is
        ' assigned afterwards. The database this row uses is whatever the base constructor sets up
        ' on its own.
        MyBase.New()
        ' Init is the last step in both constructors, so the flag it sets is in place before the
        ' new row is handed back to the caller.
        Me.Init()
    End Sub
    ''' <summary>
    ''' Both constructors call Init. _HasChildTable is set after MyBase.Init, so whatever the base
    ''' Init does to the flag, it ends up True for this class.
    ''' </summary>
    Public Overrides Sub Init()
        ' MyBase.Init runs first so that the base class sets up its own state before this class
        ' sets its flag.
        MyBase.Init()
        ' The flag is set without any condition. Every bond row reports that it has child tables,
        ' whether or not any of the three child collections has been read or holds rows.
        Me._HasChildTable = True
    End Sub
    ''' <summary>
    ''' With Bindable, ListBindable and Browsable set to False, this navigation property is hidden
    ''' from data binding and property grids, so binding a list of bonds does not walk back up to
    ''' the owning collection.
    ''' </summary>
    <System.ComponentModel.BindableAttribute(False)> _
     <System.ComponentModel.ListBindableAttribute(False)> _
    <Browsable(False)> _
    <Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCaseBonds() As cCaseBonds
        Get
            ' DirectCast returns Nothing when the row belongs to no collection. It throws
            ' InvalidCastException when the parent collection is not a cCaseBonds.
            Return DirectCast(Me.ParentCollection, cCaseBonds)
        End Get
    End Property
    ''' <summary>
    ''' Setting ID writes the key field directly. Unlike the CaseBondID setter, it calls no
    ''' ValueChanged, raises no CaseBondIDChanged and keeps a loaded CaseBondActionTakens
    ''' collection. A key assigned through ID is therefore not recorded as a change, and the cached
    ''' children stay as they were.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            ' ID overrides a base member, so code written against FENRIZABaseClassItem reads this
            ' table's key through it without knowing the column is called CaseBondID.
            Return Me._CaseBondID
        End Get
        Set(ByVal value As Integer)
            ' For example, if CaseBondActionTakens was read while the key was 5 and ID is then set
            ' to 9, that property still returns the rows loaded for key 5 until CaseBondID is
            ' assigned or the row is disposed.
            Me._CaseBondID = value
        End Set
    End Property
    ''' <summary>
    ''' CaseBondID and ID read and write the same _CaseBondID field. Only this setter records the
    ''' change, raises CaseBondIDChanged and clears the child caches.
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblCaseBond", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseBondID")> _
    <Description("Primary key/identity field for tblCaseBond")> _
    <Category("Database Fields")> _
    Public Overridable Property CaseBondID() As Integer
        Get
            ' This getter and the ID getter return the same field, so the two always agree.
            Return Me._CaseBondID
        End Get
        Set(ByVal value As Integer)
            ' An unchanged key leaves here before the cache is cleared, so assigning the same
            ' CaseBondID twice keeps the loaded action-taken rows.
            If Me._CaseBondID = value Then Exit Property
            ' Dropping the cached action-taken collection makes the next read of
            ' CaseBondActionTakens query again with the new key. Without this, that property would
            ' keep returning the rows loaded for the previous key.
            Me._FKT_CaseBondActionTakens = Nothing
            ' The forfeiture-realization and related-bond caches are dropped for the same reason
            ' as the action-taken cache: on their next read they are rebuilt with the new key.
            Me._FKT_CasebondForfeitureRealizations = Nothing
            Me._FKT_RelatedCaseBonds = Nothing
            ' ValueChanged runs before the assignment so the field still holds the old value when
            ' it is passed in. Moving the assignment above this line would pass the new value
            ' twice.
            Me.ValueChanged("CaseBondID", Me._CaseBondID, value)
            ' The new key is stored only after all three caches are cleared and ValueChanged has
            ' been given the old key.
            Me._CaseBondID = value
            ' The event fires after the caches are cleared and the new key is stored. A handler
            ' that reads a child property therefore builds a fresh collection, and it queries with
            ' the new key if that key is above 0.
            If Not Me._bSuppressDirty Then RaiseEvent CaseBondIDChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' CaseID, CaseChargeID, CaseProcessActionID and BondTypeID are the four columns whose
    ''' attributes carry Unsigned:=True. CaseBondID's attribute is the only one here whose first
    ''' argument is False; every other column passes True.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The ID of theis Casebond's parent case", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CaseID", Unsigned:=True)> _
    <Description("The ID of theis Casebond's parent case")> _
    <Category("Database Fields")> _
    Public Overridable Property CaseID() As Integer
        Get
            Return Me._CaseID
        End Get
        Set(ByVal value As Integer)
            ' Equal values exit before ValueChanged. Assigning the current CaseID, for instance 42
            ' over 42, records nothing and raises no event.
            If Me._CaseID = value Then Exit Property
            If value < 0 Then
            End If
            ' The old value goes first and the new value second. For a change from 0 to 42,
            ' ValueChanged receives 0 and then 42.
            Me.ValueChanged("CaseID", Me._CaseID, value)
            Me._CaseID = value
            ' CaseIDChanged fires only for a real change and only while _bSuppressDirty is False.
            ' The field has already been updated by then, either way.
            If Not Me._bSuppressDirty Then RaiseEvent CaseIDChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The ID of the Casecharge to which this casebond is associated", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CaseChargeID", Unsigned:=True)> _
    <Description("The ID of the Casecharge to which this casebond is associated")> _
    <Category("Database Fields")> _
    Public Overridable Property CaseChargeID() As Integer
        Get
            Return Me._CaseChargeID
        End Get
        Set(ByVal value As Integer)
            ' CaseChargeID is stored independently of CaseID. No check here ties the charge to the
            ' case the bond points at, so the two links can be assigned in either order.
            If Me._CaseChargeID = value Then Exit Property
            If value < 0 Then
            End If
            ' As in the other Integer setters, ValueChanged sees the previous charge ID before the
            ' field is overwritten.
            Me.ValueChanged("CaseChargeID", Me._CaseChargeID, value)
            Me._CaseChargeID = value
            If Not Me._bSuppressDirty Then RaiseEvent CaseChargeIDChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="If exists, ID of parent CaseProcessAction", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CaseProcessActionID", Unsigned:=True)> _
    <Description("If exists, ID of parent CaseProcessAction")> _
    <Category("Database Fields")> _
    Public Overridable Property CaseProcessActionID() As Integer
        Get
            Return Me._CaseProcessActionID
        End Get
        Set(ByVal value As Integer)
            ' CaseProcessActionID exits early on an unchanged value just like CaseID. Assigning 0
            ' to a fresh row records nothing because the field already holds 0.
            If Me._CaseProcessActionID = value Then Exit Property
            If value < 0 Then
            End If
            Me.ValueChanged("CaseProcessActionID", Me._CaseProcessActionID, value)
            Me._CaseProcessActionID = value
            If Not Me._bSuppressDirty Then RaiseEvent CaseProcessActionIDChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' The column comment says the type table is not created yet. This setter stores any Integer
    ''' and looks nothing up, so BondTypeID is a bare number here.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="BondTypeID from tblBondType to indicate what type of bond this is (not created yet).", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="BondTypeID", Unsigned:=True)> _
    <Description("BondTypeID from tblBondType to indicate what type of bond this is (not created yet).")> _
    <Category("Database Fields")> _
    Public Overridable Property BondTypeID() As Integer
        Get
            Return Me._BondTypeID
        End Get
        Set(ByVal value As Integer)
            ' An unchanged bond type exits here, so repeated assignments from a form that rewrites
            ' every field on save record no change for BondTypeID.
            If Me._BondTypeID = value Then Exit Property
            If value < 0 Then
            End If
            Me.ValueChanged("BondTypeID", Me._BondTypeID, value)
            Me._BondTypeID = value
            If Not Me._bSuppressDirty Then RaiseEvent BondTypeIDChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Jail booking number", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="BookingNumber")> _
    <Description("Jail booking number")> _
    <Category("Database Fields")> _
    Public Overridable Property BookingNumber() As String
        Get
            ' The getter returns the stored text, which the setter has trimmed, so a value
            ' assigned as "  B123  " reads back as "B123".
            Return Me._BookingNumber
        End Get
        Set(ByVal value As String)
            ' In Visual Basic, = on strings treats Nothing as equal to an empty string. Assigning
            ' Nothing while the field is empty leaves here with no change. Assigning Nothing while
            ' the field holds text reaches value.Length below and throws NullReferenceException.
            If Me._BookingNumber = value Then Exit Property
            ' The limit is checked before trimming. A 52-character value made of 50 characters
            ' plus two trailing spaces throws here, although the Trim below would make it 50 long.
            If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            ' ValueChanged receives the untrimmed value while the field stores the trimmed one, so
            ' the recorded new value and the stored value can differ by surrounding spaces.
            Me.ValueChanged("BookingNumber", Me._BookingNumber, value)
            ' The comparison above uses the raw value. Setting "A " while the field holds "A"
            ' passes it, calls ValueChanged and raises the event, yet the stored value stays "A".
            Me._BookingNumber = value.Trim
            ' _bSuppressDirty only silences the event. The field has already been assigned and
            ' ValueChanged has already been called either way.
            If Not Me._bSuppressDirty Then RaiseEvent BookingNumberChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Bond number.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="BondNumber")> _
    <Description("Bond number.")> _
    <Category("Database Fields")> _
    Public Overridable Property BondNumber() As String
        Get
            Return Me._BondNumber
        End Get
        Set(ByVal value As String)
            ' As with BookingNumber, assigning Nothing exits here only while the field is empty;
            ' once it holds text, Nothing reaches value.Length below and throws
            ' NullReferenceException.
            If Me._BondNumber = value Then Exit Property
            ' BondNumber allows 50 characters, and the limit is counted on the value before Trim.
            If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            Me.ValueChanged("BondNumber", Me._BondNumber, value)
            ' Trim removes leading and trailing white space only. "  B-17 " is stored as "B-17",
            ' and inner spaces such as in "B 17" are kept.
            Me._BondNumber = value.Trim
            If Not Me._bSuppressDirty Then RaiseEvent BondNumberChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' The attribute describes a money column with MaxLength 8. The setter does not round, so a
    ''' value such as 12.34567 is held in memory with all its digits until it is written out.
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Bond amount.", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="BondAmount")> _
    <Description("Bond amount.")> _
    <Category("Database Fields")> _
    Public Overridable Property BondAmount() As Decimal
        Get
            ' The amount is returned exactly as stored; no other amount field is added or
            ' subtracted when it is read.
            Return Me._BondAmount
        End Get
        Set(ByVal value As Decimal)
            ' Decimal equality compares values, not scale, so setting 100.00 when the field holds
            ' 100 leaves here without raising BondAmountChanged.
            If Me._BondAmount = value Then Exit Property
            ' No range is checked, so negative amounts and amounts larger than the money column
            ' can hold are stored as given.
            Me.ValueChanged("BondAmount", Me._BondAmount, value)
            ' Only BondAmount is updated. BondAmountPaid and BondAmountAvailable keep their values
            ' when the bond amount changes.
            Me._BondAmount = value
            If Not Me._bSuppressDirty Then RaiseEvent BondAmountChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="The amount of money paid on this bond.(should always equal the bondamount if this field is >0)", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="BondAmountPaid")> _
    <Description("The amount of money paid on this bond.(should always equal the bondamount if this field is >0)")> _
    <Category("Database Fields")> _
    Public Overridable Property BondAmountPaid() As Decimal
        Get
            ' The paid amount is returned as stored; it is never derived from the bond amount
            ' here.
            Return Me._BondAmountPaid
        End Get
        Set(ByVal value As Decimal)
            ' This setter does not compare the value with BondAmount. Any Decimal is stored
            ' whatever the bond amount is.
            If Me._BondAmountPaid = value Then Exit Property
            ' For a payment of 500 on a bond that showed 0 paid, ValueChanged receives 0 and 500
            ' before the field is updated.
            Me.ValueChanged("BondAmountPaid", Me._BondAmountPaid, value)
            Me._BondAmountPaid = value
            If Not Me._bSuppressDirty Then RaiseEvent BondAmountPaidChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="The amount of money from this bond that is available for use.", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="BondAmountAvailable")> _
    <Description("The amount of money from this bond that is available for use.")> _
    <Category("Database Fields")> _
    Public Overridable Property BondAmountAvailable() As Decimal
        Get
            ' The available amount is returned as stored, with no recalculation from the paid,
            ' released or realized amounts.
            Return Me._BondAmountAvailable
        End Get
        Set(ByVal value As Decimal)
            ' BondAmountAvailable is not derived from the paid, released or realized amounts in
            ' this class. It changes only when it is assigned.
            If Me._BondAmountAvailable = value Then Exit Property
            Me.ValueChanged("BondAmountAvailable", Me._BondAmountAvailable, value)
            ' Storing the available amount does not change the released or realized amounts, which
            ' keep whatever they last held.
            Me._BondAmountAvailable = value
            If Not Me._bSuppressDirty Then RaiseEvent BondAmountAvailableChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="The amount of money from this bond that has been released to the depositor", MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, ColumnName:="BondAmountReleased")> _
    <Description("The amount of money from this bond that has been released to the depositor")> _
    <Category("Database Fields")> _
    Public Overridable Property BondAmountReleased() As Decimal
        Get
            ' The released amount is returned as stored.
            Return Me._BondAmountReleased
        End Get
        Set(ByVal value As Decimal)
            ' Assigning the released amount leaves BondAmountAvailable unchanged; each amount
            ' field is set on its own.
            If Me._BondAmountReleased = value Then Exit Property
            ' For a partial release that moves the released amount from 0 to 250, ValueChanged
            ' receives 0 and 250. The available amount must be reduced by a separate assignment if
            ' the caller wants that.
            Me.ValueChanged("BondAmountReleased", Me._BondAmountReleased, value)
            Me._BondAmountReleased = value
            If Not Me._bSuppressDirty Then RaiseEvent BondAmountReleasedChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' BondAmountRealized and BondAmountMotioned declare an empty DefaultValue, while the other
    ''' four money columns declare ((0)). In memory all six still start at 0.
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="The amount of the bond that has been realized.", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="BondAmountRealized")> _
    <Description("The amount of the bond that has been realized.")> _
    <Category("Database Fields")> _
    Public Overridable Property BondAmountRealized() As Decimal
        Get
            Return Me._BondAmountRealized
        End Get
        Set(ByVal value As Decimal)
            ' An unchanged realized amount exits here without calling ValueChanged.
            If Me._BondAmountRealized = value Then Exit Property
            Me.ValueChanged("BondAmountRealized", Me._BondAmountRealized, value)
            Me._BondAmountRealized = value
            If Not Me._bSuppressDirty Then RaiseEvent BondAmountRealizedChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The current status of the bond.  See tblBondStatus for valid statuses. ", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="BondStatus")> _
    <Description("The current status of the bond.  See tblBondStatus for valid statuses. ")> _
    <Category("Database Fields")> _
    Public Overridable Property BondStatus() As String
        Get
            ' The status getter returns the trimmed text stored by the setter, so comparisons
            ' against it should not expect surrounding spaces.
            Return Me._BondStatus
        End Get
        Set(ByVal value As String)
            ' Status comparison is case-sensitive under the default Option Compare Binary, so
            ' "Posted" over "posted" counts as a change and raises BondStatusChanged.
            If Me._BondStatus = value Then Exit Property
            ' BondStatus is checked only for length. Any text of up to 50 characters is stored;
            ' this setter compares it with no list of statuses.
            If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            Me.ValueChanged("BondStatus", Me._BondStatus, value)
            ' A status assigned as "Released " is stored as "Released".
            Me._BondStatus = value.Trim
            If Not Me._bSuppressDirty Then RaiseEvent BondStatusChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' The Blanket column is a bit with MaxLength 1; in memory it is a Boolean that starts False.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicator flag that this is a blanket bond, may cover more than one case or charge.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="Blanket")> _
    <Description("Indicator flag that this is a blanket bond, may cover more than one case or charge.")> _
    <Category("Database Fields")> _
    Public Overridable Property Blanket() As Boolean
        Get
            Return Me._Blanket
        End Get
        Set(ByVal value As Boolean)
            ' Only an actual change between True and False reaches ValueChanged and raises
            ' BlanketChanged.
            If Me._Blanket = value Then Exit Property
            ' For a change from False to True, ValueChanged receives False and True.
            Me.ValueChanged("Blanket", Me._Blanket, value)
            Me._Blanket = value
            If Not Me._bSuppressDirty Then RaiseEvent BlanketChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' InsurancePartyID declares a default of ((-1)), the only column here whose declared default
    ''' is negative. The field still starts at 0, so a new row holds 0, not -1, until it is
    ''' assigned.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID from tblParty of the bond Insurance Company...Surety Bonds Only", MaxLength:=4, DefaultValue:="((-1))", NativeType:="int", OBTS:=False, ColumnName:="InsurancePartyID")> _
    <Description("PartyID from tblParty of the bond Insurance Company...Surety Bonds Only")> _
    <Category("Database Fields")> _
    Public Overridable Property InsurancePartyID() As Integer
        Get
            Return Me._InsurancePartyID
        End Get
        Set(ByVal value As Integer)
            ' InsurancePartyID accepts any Integer, including negative values, without a range
            ' check.
            If Me._InsurancePartyID = value Then Exit Property
            ' Because 0 and -1 are both accepted without a check, code that tests for "no insurer"
            ' has to know which of the two values the row holds.
            Me.ValueChanged("InsurancePartyID", Me._InsurancePartyID, value)
            Me._InsurancePartyID = value
            If Not Me._bSuppressDirty Then RaiseEvent InsurancePartyIDChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID from tblParty to indicate the bond depositor.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="DepositorPartyID")> _
    <Description("PartyID from tblParty to indicate the bond depositor.")> _
    <Category("Database Fields")> _
    Public Overridable Property DepositorPartyID() As Integer
        Get
            Return Me._DepositorPartyID
        End Get
        Set(ByVal value As Integer)
            ' Assigning a new depositor party ID leaves the depositor name and address fields
            ' unchanged; they are only updated by their own setters.
            If Me._DepositorPartyID = value Then Exit Property
            Me.ValueChanged("DepositorPartyID", Me._DepositorPartyID, value)
            ' Only the party ID is stored. No party record is read to fill the name or address.
            Me._DepositorPartyID = value
            If Not Me._bSuppressDirty Then RaiseEvent DepositorPartyIDChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Depositor's name", MaxLength:=360, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DepositorName")> _
    <Description("Depositor's name")> _
    <Category("Database Fields")> _
    Public Overridable Property DepositorName() As String
        Get
            Return Me._DepositorName
        End Get
        Set(ByVal value As String)
            ' The name comparison uses the untrimmed input, so assigning "Smith " while the field
            ' holds "Smith" passes this line and calls ValueChanged, though the stored value does
            ' not change.
            If Me._DepositorName = value Then Exit Property
            ' DepositorName allows 360 characters. A 361-character value throws
            ' MaxLengthExceededException carrying the table name and the setter's method name,
            ' set_DepositorName.
            If value.Length > 360 Then Throw New MaxLengthExceededException(value, 360, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            Me.ValueChanged("DepositorName", Me._DepositorName, value)
            ' For a name such as "  Smith  ", the stored value is "Smith" while ValueChanged above
            ' was given the padded text.
            Me._DepositorName = value.Trim
            ' DepositorNameChanged fires even when the change was only surrounding spaces, because
            ' the check above compares the raw input.
            If Not Me._bSuppressDirty Then RaiseEvent DepositorNameChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Line 1 of Depositor's primary street address.", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DepositorAddress1")> _
    <Description("Line 1 of Depositor's primary street address.")> _
    <Category("Database Fields")> _
    Public Overridable Property DepositorAddress1() As String
        Get
            Return Me._DepositorAddress1
        End Get
        Set(ByVal value As String)
            ' Assigning String.Empty to clear an address line that holds "12 Main St" passes this
            ' comparison. The empty string then passes the length check, ValueChanged records the
            ' old text and "", and "" is stored.
            If Me._DepositorAddress1 = value Then Exit Property
            ' Address lines allow 100 characters, counted before trimming. A 101-character value
            ' throws even if it ends in spaces.
            If value.Length > 100 Then Throw New MaxLengthExceededException(value, 100, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            Me.ValueChanged("DepositorAddress1", Me._DepositorAddress1, value)
            Me._DepositorAddress1 = value.Trim
            If Not Me._bSuppressDirty Then RaiseEvent DepositorAddress1Changed(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Line 2 of Depositor's primary street address, i.e. Suite# or Apt #.", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DepositorAddress2")> _
    <Description("Line 2 of Depositor's primary street address, i.e. Suite# or Apt #.")> _
    <Category("Database Fields")> _
    Public Overridable Property DepositorAddress2() As String
        Get
            Return Me._DepositorAddress2
        End Get
        Set(ByVal value As String)
            If Me._DepositorAddress2 = value Then Exit Property
            If value.Length > 100 Then Throw New MaxLengthExceededException(value, 100, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            Me.ValueChanged("DepositorAddress2", Me._DepositorAddress2, value)
            ' A value of only spaces, such as "   ", passes the length check, is recorded as given
            ' and is stored as "" after Trim.
            Me._DepositorAddress2 = value.Trim
            If Not Me._bSuppressDirty Then RaiseEvent DepositorAddress2Changed(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Depositor's city.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DepositorCity")> _
    <Description("Depositor's city.")> _
    <Category("Database Fields")> _
    Public Overridable Property DepositorCity() As String
        Get
            Return Me._DepositorCity
        End Get
        Set(ByVal value As String)
            ' City is compared before trimming. "Austin" over "Austin" exits here, but "Austin "
            ' over "Austin" continues.
            If Me._DepositorCity = value Then Exit Property
            ' City allows 50 characters. A value of exactly 50 is accepted and a value of 51
            ' throws.
            If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            Me.ValueChanged("DepositorCity", Me._DepositorCity, value)
            Me._DepositorCity = value.Trim
            If Not Me._bSuppressDirty Then RaiseEvent DepositorCityChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Depositor's state.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DepositorState")> _
    <Description("Depositor's state.")> _
    <Category("Database Fields")> _
    Public Overridable Property DepositorState() As String
        Get
            Return Me._DepositorState
        End Get
        Set(ByVal value As String)
            If Me._DepositorState = value Then Exit Property
            ' State is held as free text up to 50 characters; no list of states or codes is
            ' checked.
            If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            Me.ValueChanged("DepositorState", Me._DepositorState, value)
            Me._DepositorState = value.Trim
            If Not Me._bSuppressDirty Then RaiseEvent DepositorStateChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Depositor's zip code.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DepositorZip")> _
    <Description("Depositor's zip code.")> _
    <Category("Database Fields")> _
    Public Overridable Property DepositorZip() As String
        Get
            Return Me._DepositorZip
        End Get
        Set(ByVal value As String)
            If Me._DepositorZip = value Then Exit Property
            ' Zip is held as text, so leading zeros such as in "01234" are kept exactly. Only the
            ' 50-character limit is checked.
            If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            Me.ValueChanged("DepositorZip", Me._DepositorZip, value)
            Me._DepositorZip = value.Trim
            If Not Me._bSuppressDirty Then RaiseEvent DepositorZipChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Depositor's country.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DepositorCountry")> _
    <Description("Depositor's country.")> _
    <Category("Database Fields")> _
    Public Overridable Property DepositorCountry() As String
        Get
            Return Me._DepositorCountry
        End Get
        Set(ByVal value As String)
            If Me._DepositorCountry = value Then Exit Property
            ' Country allows 50 characters, counted before Trim, like the other short address
            ' fields.
            If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            Me.ValueChanged("DepositorCountry", Me._DepositorCountry, value)
            Me._DepositorCountry = value.Trim
            If Not Me._bSuppressDirty Then RaiseEvent DepositorCountryChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID from tblParty to indicate the Defendant", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="DefendantPartyID")> _
    <Description("PartyID from tblParty to indicate the Defendant")> _
    <Category("Database Fields")> _
    Public Overridable Property DefendantPartyID() As Integer
        Get
            Return Me._DefendantPartyID
        End Get
        Set(ByVal value As Integer)
            ' Changing the defendant party ID leaves the defendant's name and address text as it
            ' was.
            If Me._DefendantPartyID = value Then Exit Property
            Me.ValueChanged("DefendantPartyID", Me._DefendantPartyID, value)
            Me._DefendantPartyID = value
            If Not Me._bSuppressDirty Then RaiseEvent DefendantPartyIDChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Defendant's name", MaxLength:=360, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DefendantName")> _
    <Description("Defendant's name")> _
    <Category("Database Fields")> _
    Public Overridable Property DefendantName() As String
        Get
            Return Me._DefendantName
        End Get
        Set(ByVal value As String)
            If Me._DefendantName = value Then Exit Property
            ' DefendantName allows 360 characters, checked before the Trim below.
            If value.Length > 360 Then Throw New MaxLengthExceededException(value, 360, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            Me.ValueChanged("DefendantName", Me._DefendantName, value)
            Me._DefendantName = value.Trim
            If Not Me._bSuppressDirty Then RaiseEvent DefendantNameChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Line 1 of Defendant's primary street address.", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DefendantAddress1")> _
    <Description("Line 1 of Defendant's primary street address.")> _
    <Category("Database Fields")> _
    Public Overridable Property DefendantAddress1() As String
        Get
            Return Me._DefendantAddress1
        End Get
        Set(ByVal value As String)
            ' The defendant address setters follow the depositor ones exactly: compare raw input,
            ' check 100 characters, record, store trimmed.
            If Me._DefendantAddress1 = value Then Exit Property
            ' Address lines allow 100 characters, checked before the Trim below.
            If value.Length > 100 Then Throw New MaxLengthExceededException(value, 100, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            Me.ValueChanged("DefendantAddress1", Me._DefendantAddress1, value)
            Me._DefendantAddress1 = value.Trim
            If Not Me._bSuppressDirty Then RaiseEvent DefendantAddress1Changed(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Line 2 of Defendant's primary street address, i.e. Suite# or Apt #.", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DefendantAddress2")> _
    <Description("Line 2 of Defendant's primary street address, i.e. Suite# or Apt #.")> _
    <Category("Database Fields")> _
    Public Overridable Property DefendantAddress2() As String
        Get
            Return Me._DefendantAddress2
        End Get
        Set(ByVal value As String)
            If Me._DefendantAddress2 = value Then Exit Property
            ' A value of exactly 100 characters is accepted; 101 throws MaxLengthExceededException
            ' naming set_DefendantAddress2.
            If value.Length > 100 Then Throw New MaxLengthExceededException(value, 100, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            Me.ValueChanged("DefendantAddress2", Me._DefendantAddress2, value)
            Me._DefendantAddress2 = value.Trim
            If Not Me._bSuppressDirty Then RaiseEvent DefendantAddress2Changed(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Defendant's city.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DefendantCity")> _
    <Description("Defendant's city.")> _
    <Category("Database Fields")> _
    Public Overridable Property DefendantCity() As String
        Get
            Return Me._DefendantCity
        End Get
        Set(ByVal value As String)
            If Me._DefendantCity = value Then Exit Property
            ' Defendant city allows 50 characters, checked before Trim.
            If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            Me.ValueChanged("DefendantCity", Me._DefendantCity, value)
            Me._DefendantCity = value.Trim
            If Not Me._bSuppressDirty Then RaiseEvent DefendantCityChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Defendant's state.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DefendantState")> _
    <Description("Defendant's state.")> _
    <Category("Database Fields")> _
    Public Overridable Property DefendantState() As String
        Get
            Return Me._DefendantState
        End Get
        Set(ByVal value As String)
            If Me._DefendantState = value Then Exit Property
            ' Defendant state is free text, checked only for length.
            If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            Me.ValueChanged("DefendantState", Me._DefendantState, value)
            Me._DefendantState = value.Trim
            If Not Me._bSuppressDirty Then RaiseEvent DefendantStateChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Defendant's zip code.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DefendantZip")> _
    <Description("Defendant's zip code.")> _
    <Category("Database Fields")> _
    Public Overridable Property DefendantZip() As String
        Get
            Return Me._DefendantZip
        End Get
        Set(ByVal value As String)
            If Me._DefendantZip = value Then Exit Property
            ' Defendant zip is kept as text, so leading zeros survive.
            If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            Me.ValueChanged("DefendantZip", Me._DefendantZip, value)
            Me._DefendantZip = value.Trim
            If Not Me._bSuppressDirty Then RaiseEvent DefendantZipChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Defendant's country.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DefendantCountry")> _
    <Description("Defendant's country.")> _
    <Category("Database Fields")> _
    Public Overridable Property DefendantCountry() As String
        Get
            Return Me._DefendantCountry
        End Get
        Set(ByVal value As String)
            If Me._DefendantCountry = value Then Exit Property
            ' Defendant country allows 50 characters, checked on the untrimmed value.
            If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            Me.ValueChanged("DefendantCountry", Me._DefendantCountry, value)
            Me._DefendantCountry = value.Trim
            If Not Me._bSuppressDirty Then RaiseEvent DefendantCountryChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID from tblParty to indicate who the bond is assigned to.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="AssignedToPartyID")> _
    <Description("PartyID from tblParty to indicate who the bond is assigned to.")> _
    <Category("Database Fields")> _
    Public Overridable Property AssignedToPartyID() As Integer
        Get
            Return Me._AssignedToPartyID
        End Get
        Set(ByVal value As Integer)
            ' Changing who the bond is assigned to does not clear or refill the assigned-to name
            ' and address fields.
            If Me._AssignedToPartyID = value Then Exit Property
            Me.ValueChanged("AssignedToPartyID", Me._AssignedToPartyID, value)
            Me._AssignedToPartyID = value
            If Not Me._bSuppressDirty Then RaiseEvent AssignedToPartyIDChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Assigned To's name.", MaxLength:=360, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AssignedToName")> _
    <Description("Assigned To's name.")> _
    <Category("Database Fields")> _
    Public Overridable Property AssignedToName() As String
        Get
            Return Me._AssignedToName
        End Get
        Set(ByVal value As String)
            If Me._AssignedToName = value Then Exit Property
            ' AssignedToName allows 360 characters, checked before the Trim below.
            If value.Length > 360 Then Throw New MaxLengthExceededException(value, 360, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            Me.ValueChanged("AssignedToName", Me._AssignedToName, value)
            Me._AssignedToName = value.Trim
            If Not Me._bSuppressDirty Then RaiseEvent AssignedToNameChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Line 1 of  Assigned To's primary street address.", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AssignedToAddress1")> _
    <Description("Line 1 of  Assigned To's primary street address.")> _
    <Category("Database Fields")> _
    Public Overridable Property AssignedToAddress1() As String
        Get
            Return Me._AssignedToAddress1
        End Get
        Set(ByVal value As String)
            ' The assigned-to address setters apply the same order and limits as the depositor and
            ' defendant blocks.
            If Me._AssignedToAddress1 = value Then Exit Property
            ' Address lines allow 100 characters, checked before the Trim below.
            If value.Length > 100 Then Throw New MaxLengthExceededException(value, 100, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            Me.ValueChanged("AssignedToAddress1", Me._AssignedToAddress1, value)
            Me._AssignedToAddress1 = value.Trim
            If Not Me._bSuppressDirty Then RaiseEvent AssignedToAddress1Changed(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Line 2 of Assigned To's primary street address, i.e. Suite# or Apt #.", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AssignedToAddress2")> _
    <Description("Line 2 of Assigned To's primary street address, i.e. Suite# or Apt #.")> _
    <Category("Database Fields")> _
    Public Overridable Property AssignedToAddress2() As String
        Get
            Return Me._AssignedToAddress2
        End Get
        Set(ByVal value As String)
            If Me._AssignedToAddress2 = value Then Exit Property
            If value.Length > 100 Then Throw New MaxLengthExceededException(value, 100, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            Me.ValueChanged("AssignedToAddress2", Me._AssignedToAddress2, value)
            Me._AssignedToAddress2 = value.Trim
            If Not Me._bSuppressDirty Then RaiseEvent AssignedToAddress2Changed(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Assigned To's city.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AssignedToCity")> _
    <Description("Assigned To's city.")> _
    <Category("Database Fields")> _
    Public Overridable Property AssignedToCity() As String
        Get
            Return Me._AssignedToCity
        End Get
        Set(ByVal value As String)
            If Me._AssignedToCity = value Then Exit Property
            ' Assigned-to city allows 50 characters, checked before Trim.
            If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            Me.ValueChanged("AssignedToCity", Me._AssignedToCity, value)
            Me._AssignedToCity = value.Trim
            If Not Me._bSuppressDirty Then RaiseEvent AssignedToCityChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Assigned To's state.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AssignedToState")> _
    <Description("Assigned To's state.")> _
    <Category("Database Fields")> _
    Public Overridable Property AssignedToState() As String
        Get
            Return Me._AssignedToState
        End Get
        Set(ByVal value As String)
            If Me._AssignedToState = value Then Exit Property
            ' Assigned-to state is free text limited to 50 characters.
            If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            Me.ValueChanged("AssignedToState", Me._AssignedToState, value)
            Me._AssignedToState = value.Trim
            If Not Me._bSuppressDirty Then RaiseEvent AssignedToStateChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Assigned To's zip code.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AssignedToZip")> _
    <Description("Assigned To's zip code.")> _
    <Category("Database Fields")> _
    Public Overridable Property AssignedToZip() As String
        Get
            Return Me._AssignedToZip
        End Get
        Set(ByVal value As String)
            If Me._AssignedToZip = value Then Exit Property
            ' Assigned-to zip is text, so leading zeros are preserved.
            If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            Me.ValueChanged("AssignedToZip", Me._AssignedToZip, value)
            Me._AssignedToZip = value.Trim
            If Not Me._bSuppressDirty Then RaiseEvent AssignedToZipChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Assigned To's country.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AssignedToCountry")> _
    <Description("Assigned To's country.")> _
    <Category("Database Fields")> _
    Public Overridable Property AssignedToCountry() As String
        Get
            Return Me._AssignedToCountry
        End Get
        Set(ByVal value As String)
            If Me._AssignedToCountry = value Then Exit Property
            ' Assigned-to country allows 50 characters, counted before Trim.
            If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            Me.ValueChanged("AssignedToCountry", Me._AssignedToCountry, value)
            Me._AssignedToCountry = value.Trim
            If Not Me._bSuppressDirty Then RaiseEvent AssignedToCountryChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The CaseDocketID of the CaseDocket created during the posting process....Primarily used when the bond is created before the case has been created.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="PostCaseDocketID")> _
    <Description("The CaseDocketID of the CaseDocket created during the posting process....Primarily used when the bond is created before the case has been created.")> _
    <Category("Database Fields")> _
    Public Overridable Property PostCaseDocketID() As Integer
        Get
            Return Me._PostCaseDocketID
        End Get
        Set(ByVal value As Integer)
            ' An unchanged docket ID exits here; a new one is passed to ValueChanged with the old
            ' ID first.
            If Me._PostCaseDocketID = value Then Exit Property
            Me.ValueChanged("PostCaseDocketID", Me._PostCaseDocketID, value)
            Me._PostCaseDocketID = value
            If Not Me._bSuppressDirty Then RaiseEvent PostCaseDocketIDChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates wether or not this Casebond can be released.  Used solely for Surety bonds that have been paid(judge's option to allow release of bond)", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="CanReleaseEstreated")> _
    <Description("Indicates wether or not this Casebond can be released.  Used solely for Surety bonds that have been paid(judge's option to allow release of bond)")> _
    <Category("Database Fields")> _
    Public Overridable Property CanReleaseEstreated() As Boolean
        Get
            Return Me._CanReleaseEstreated
        End Get
        Set(ByVal value As Boolean)
            ' Only an actual change between True and False reaches ValueChanged and raises
            ' CanReleaseEstreatedChanged.
            If Me._CanReleaseEstreated = value Then Exit Property
            ' For a change from True to False, ValueChanged receives True and then False.
            Me.ValueChanged("CanReleaseEstreated", Me._CanReleaseEstreated, value)
            Me._CanReleaseEstreated = value
            If Not Me._bSuppressDirty Then RaiseEvent CanReleaseEstreatedChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' BondHearingDate is the only column in this class whose attribute carries OBTS:=True; every
    ''' other column passes False.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="OBTS Data Element:  Date of Bond Hearing (pg 59)", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=True, ColumnName:="BondHearingDate")> _
    <Description("OBTS Data Element:  Date of Bond Hearing (pg 59)")> _
    <Category("Database Fields")> _
    Public Overridable Property BondHearingDate() As Date
        Get
            Return Me._BondHearingDate
        End Get
        Set(ByVal value As Date)
            ' Date equality includes the time of day. The same day with a different time counts as
            ' a change and raises BondHearingDateChanged.
            If Me._BondHearingDate = value Then Exit Property
            ' Assigning Nothing stores Date.MinValue. Moving from a real hearing date to Nothing
            ' is therefore recorded as a change from that date to Date.MinValue.
            Me.ValueChanged("BondHearingDate", Me._BondHearingDate, value)
            Me._BondHearingDate = value
            If Not Me._bSuppressDirty Then RaiseEvent BondHearingDateChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date the bond money was accepted(not necessarily the post date)", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DateIssued")> _
    <Description("Date the bond money was accepted(not necessarily the post date)")> _
    <Category("Database Fields")> _
    Public Overridable Property DateIssued() As Date
        Get
            Return Me._DateIssued
        End Get
        Set(ByVal value As Date)
            ' Assigning Nothing sets Date.MinValue. If the field already holds that value, as on a
            ' fresh row, the setter exits and nothing is recorded.
            If Me._DateIssued = value Then Exit Property
            Me.ValueChanged("DateIssued", Me._DateIssued, value)
            Me._DateIssued = value
            If Not Me._bSuppressDirty Then RaiseEvent DateIssuedChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date the bond was posted.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="PostDate")> _
    <Description("Date the bond was posted.")> _
    <Category("Database Fields")> _
    Public Overridable Property PostDate() As Date
        Get
            Return Me._PostDate
        End Get
        Set(ByVal value As Date)
            ' A post date assigned as midnight and again as 09:30 the same day counts as two
            ' changes, because the time part differs.
            If Me._PostDate = value Then Exit Property
            Me.ValueChanged("PostDate", Me._PostDate, value)
            Me._PostDate = value
            If Not Me._bSuppressDirty Then RaiseEvent PostDateChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID The Bond was posed by (Not Merged in PIN Merge)", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="PostByUserID")> _
    <Description("Party ID The Bond was posed by (Not Merged in PIN Merge)")> _
    <Category("Database Fields")> _
    Public Overridable Property PostByUserID() As Integer
        Get
            Return Me._PostByUserID
        End Get
        Set(ByVal value As Integer)
            ' An unchanged user ID exits here; this setter is not filled automatically when
            ' PostDate is set.
            If Me._PostByUserID = value Then Exit Property
            Me.ValueChanged("PostByUserID", Me._PostByUserID, value)
            Me._PostByUserID = value
            If Not Me._bSuppressDirty Then RaiseEvent PostByUserIDChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The ID of the Transaction that was created when the bond was posted.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="PostTransactionID")> _
    <Description("The ID of the Transaction that was created when the bond was posted.")> _
    <Category("Database Fields")> _
    Public Overridable Property PostTransactionID() As Integer
        Get
            Return Me._PostTransactionID
        End Get
        Set(ByVal value As Integer)
            ' The transaction ID is stored as given. No transaction is looked up or created when
            ' it is assigned.
            If Me._PostTransactionID = value Then Exit Property
            Me.ValueChanged("PostTransactionID", Me._PostTransactionID, value)
            Me._PostTransactionID = value
            If Not Me._bSuppressDirty Then RaiseEvent PostTransactionIDChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' This is the only Int64 property and the only bigint column in the class; its DefaultValue is
    ''' empty, unlike the ((0)) on most Integer columns.
    ''' </summary>
    <DBColumn(True, DbType.Int64, PrimaryKey:=False, Description:="The ReceiptNumber from the transaction record that was used to post monies to the HoldFeeID of the bondtype.  When this bond was posted, money was transferred from the holfee account to the post bond account.", MaxLength:=8, DefaultValue:="", NativeType:="bigint", OBTS:=False, ColumnName:="HoldFeeReceiptNumber")> _
    <Description("The ReceiptNumber from the transaction record that was used to post monies to the HoldFeeID of the bondtype.  When this bond was posted, money was transferred from the holfee account to the post bond account.")> _
    <Category("Database Fields")> _
    Public Overridable Property HoldFeeReceiptNumber() As Int64
        Get
            Return Me._HoldFeeReceiptNumber
        End Get
        Set(ByVal value As Int64)
            ' An unchanged receipt number leaves here without calling ValueChanged.
            If Me._HoldFeeReceiptNumber = value Then Exit Property
            ' ValueChanged receives Int64 values here, while the other numeric setters pass
            ' Integer, Decimal, Boolean or Date.
            Me.ValueChanged("HoldFeeReceiptNumber", Me._HoldFeeReceiptNumber, value)
            Me._HoldFeeReceiptNumber = value
            If Not Me._bSuppressDirty Then RaiseEvent HoldFeeReceiptNumberChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Link to the Master GL Table", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="MasterGLID")> _
    <Description("Link to the Master GL Table")> _
    <Category("Database Fields")> _
    Public Overridable Property MasterGLID() As Integer
        Get
            Return Me._MasterGLID
        End Get
        Set(ByVal value As Integer)
            ' MasterGLID exits early on an unchanged value and otherwise records the old and new
            ' IDs.
            If Me._MasterGLID = value Then Exit Property
            Me.ValueChanged("MasterGLID", Me._MasterGLID, value)
            Me._MasterGLID = value
            If Not Me._bSuppressDirty Then RaiseEvent MasterGLIDChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date the bond was forfeited/estreated", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ForfeitDate")> _
    <Description("Date the bond was forfeited/estreated")> _
    <Category("Database Fields")> _
    Public Overridable Property ForfeitDate() As Date
        Get
            Return Me._ForfeitDate
        End Get
        Set(ByVal value As Date)
            ' Setting ForfeitDate does not change BondStatus or any amount field; those must be
            ' assigned separately.
            If Me._ForfeitDate = value Then Exit Property
            Me.ValueChanged("ForfeitDate", Me._ForfeitDate, value)
            Me._ForfeitDate = value
            If Not Me._bSuppressDirty Then RaiseEvent ForfeitDateChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that forfeitted the bond (Not Merged in PIN Merge)", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ForfeitByUserID")> _
    <Description("Party ID that forfeitted the bond (Not Merged in PIN Merge)")> _
    <Category("Database Fields")> _
    Public Overridable Property ForfeitByUserID() As Integer
        Get
            Return Me._ForfeitByUserID
        End Get
        Set(ByVal value As Integer)
            ' The forfeiting user is stored on its own, independent of ForfeitDate.
            If Me._ForfeitByUserID = value Then Exit Property
            Me.ValueChanged("ForfeitByUserID", Me._ForfeitByUserID, value)
            Me._ForfeitByUserID = value
            If Not Me._bSuppressDirty Then RaiseEvent ForfeitByUserIDChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Transaction ID that the bond was forfeitted by", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ForfeitTransactionID")> _
    <Description("Transaction ID that the bond was forfeitted by")> _
    <Category("Database Fields")> _
    Public Overridable Property ForfeitTransactionID() As Integer
        Get
            Return Me._ForfeitTransactionID
        End Get
        Set(ByVal value As Integer)
            ' The forfeiture transaction ID is stored as given, with no link made to ForfeitDate.
            If Me._ForfeitTransactionID = value Then Exit Property
            Me.ValueChanged("ForfeitTransactionID", Me._ForfeitTransactionID, value)
            Me._ForfeitTransactionID = value
            If Not Me._bSuppressDirty Then RaiseEvent ForfeitTransactionIDChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date the surety bond was ""Motioned to set aside"".  This motion will make the bond releaseable.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="FinalJudgementSentDate")> _
    <Description("Date the surety bond was ""Motioned to set aside"".  This motion will make the bond releaseable.")> _
    <Category("Database Fields")> _
    Public Overridable Property FinalJudgementSentDate() As Date
        Get
            Return Me._FinalJudgementSentDate
        End Get
        Set(ByVal value As Date)
            ' The final judgement date does not change CanReleaseEstreated or BondAmountMotioned;
            ' each of those is set through its own setter.
            If Me._FinalJudgementSentDate = value Then Exit Property
            Me.ValueChanged("FinalJudgementSentDate", Me._FinalJudgementSentDate, value)
            Me._FinalJudgementSentDate = value
            If Not Me._bSuppressDirty Then RaiseEvent FinalJudgementSentDateChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID That sent the Final Judgement (Not Merged in PIN Merge)", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="FinalJudgementSentByUserID")> _
    <Description("Party ID That sent the Final Judgement (Not Merged in PIN Merge)")> _
    <Category("Database Fields")> _
    Public Overridable Property FinalJudgementSentByUserID() As Integer
        Get
            Return Me._FinalJudgementSentByUserID
        End Get
        Set(ByVal value As Integer)
            ' The user ID for the final judgement is stored independently of the date above.
            If Me._FinalJudgementSentByUserID = value Then Exit Property
            Me.ValueChanged("FinalJudgementSentByUserID", Me._FinalJudgementSentByUserID, value)
            Me._FinalJudgementSentByUserID = value
            If Not Me._bSuppressDirty Then RaiseEvent FinalJudgementSentByUserIDChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date the bond was released", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ReleasedDate")> _
    <Description("Date the bond was released")> _
    <Category("Database Fields")> _
    Public Overridable Property ReleasedDate() As Date
        Get
            Return Me._ReleasedDate
        End Get
        Set(ByVal value As Date)
            ' Setting ReleasedDate does not change BondAmountReleased, BondAmountAvailable or
            ' BondStatus.
            If Me._ReleasedDate = value Then Exit Property
            Me.ValueChanged("ReleasedDate", Me._ReleasedDate, value)
            Me._ReleasedDate = value
            If Not Me._bSuppressDirty Then RaiseEvent ReleasedDateChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that Released this bond (Not Merged in PIN Merge)", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ReleaseByUserID")> _
    <Description("Party ID that Released this bond (Not Merged in PIN Merge)")> _
    <Category("Database Fields")> _
    Public Overridable Property ReleaseByUserID() As Integer
        Get
            Return Me._ReleaseByUserID
        End Get
        Set(ByVal value As Integer)
            ' The releasing user is stored independently of ReleasedDate.
            If Me._ReleaseByUserID = value Then Exit Property
            Me.ValueChanged("ReleaseByUserID", Me._ReleaseByUserID, value)
            Me._ReleaseByUserID = value
            If Not Me._bSuppressDirty Then RaiseEvent ReleaseByUserIDChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Link to tblCheck, if a check paid for this bond.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CheckID")> _
    <Description("Link to tblCheck, if a check paid for this bond.")> _
    <Category("Database Fields")> _
    Public Overridable Property CheckID() As Integer
        Get
            Return Me._CheckID
        End Get
        Set(ByVal value As Integer)
            ' CheckID is a bare Integer link; no check record is read or validated here.
            If Me._CheckID = value Then Exit Property
            Me.ValueChanged("CheckID", Me._CheckID, value)
            Me._CheckID = value
            If Not Me._bSuppressDirty Then RaiseEvent CheckIDChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Bond Freeform Comment Text", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Comment")> _
    <Description("Bond Freeform Comment Text")> _
    <Category("Database Fields")> _
    Public Overridable Property Comment() As String
        Get
            Return Me._Comment
        End Get
        Set(ByVal value As String)
            ' Comment has no upper length limit here, so text of any length is accepted and stored
            ' trimmed.
            If Me._Comment = value Then Exit Property
            ' ValueChanged is given the untrimmed comment, so a comment that differs only by
            ' trailing spaces is recorded although the stored text stays the same.
            Me.ValueChanged("Comment", Me._Comment, value)
            ' value.Trim throws NullReferenceException for Nothing when the field holds text, and
            ' by then ValueChanged above has already been called. Unlike the other string setters,
            ' this one has no length check, matching the MaxLength of -1 on the column.
            Me._Comment = value.Trim
            If Not Me._bSuppressDirty Then RaiseEvent CommentChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag that indicates this bond is not related to a case.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="NonCase")> _
    <Description("Flag that indicates this bond is not related to a case.")> _
    <Category("Database Fields")> _
    Public Overridable Property NonCase() As Boolean
        Get
            Return Me._NonCase
        End Get
        Set(ByVal value As Boolean)
            ' Only an actual change between True and False reaches ValueChanged and raises
            ' NonCaseChanged.
            If Me._NonCase = value Then Exit Property
            ' For a change from False to True, ValueChanged receives False and True.
            Me.ValueChanged("NonCase", Me._NonCase, value)
            Me._NonCase = value
            If Not Me._bSuppressDirty Then RaiseEvent NonCaseChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' IssuedBondTransactionID declares an empty DefaultValue, unlike most Integer columns here,
    ''' which declare ((0)).
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="TransactionID used to pay for the bond...this will populate the holdfeereceiptnumber.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="IssuedBondTransactionID")> _
    <Description("TransactionID used to pay for the bond...this will populate the holdfeereceiptnumber.")> _
    <Category("Database Fields")> _
    Public Overridable Property IssuedBondTransactionID() As Integer
        Get
            Return Me._IssuedBondTransactionID
        End Get
        Set(ByVal value As Integer)
            If Me._IssuedBondTransactionID = value Then Exit Property
            ' Only this field is updated. HoldFeeReceiptNumber keeps its value when
            ' IssuedBondTransactionID is assigned.
            Me.ValueChanged("IssuedBondTransactionID", Me._IssuedBondTransactionID, value)
            Me._IssuedBondTransactionID = value
            If Not Me._bSuppressDirty Then RaiseEvent IssuedBondTransactionIDChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="The amount of the bond that has been motioned to set aside.", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="BondAmountMotioned")> _
    <Description("The amount of the bond that has been motioned to set aside.")> _
    <Category("Database Fields")> _
    Public Overridable Property BondAmountMotioned() As Decimal
        Get
            Return Me._BondAmountMotioned
        End Get
        Set(ByVal value As Decimal)
            ' An unchanged motioned amount exits here; otherwise ValueChanged sees the old amount
            ' before the field is replaced.
            If Me._BondAmountMotioned = value Then Exit Property
            Me.ValueChanged("BondAmountMotioned", Me._BondAmountMotioned, value)
            ' Storing the motioned amount does not change BondAmountAvailable, BondAmountReleased
            ' or FinalJudgementSentDate.
            Me._BondAmountMotioned = value
            If Not Me._bSuppressDirty Then RaiseEvent BondAmountMotionedChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The original tblCase.CaseNumber of the tblCase entry that the bond belogned to.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OriginalCaseNumber")> _
    <Description("The original tblCase.CaseNumber of the tblCase entry that the bond belogned to.")> _
    <Category("Database Fields")> _
    Public Overridable Property OriginalCaseNumber() As String
        Get
            Return Me._OriginalCaseNumber
        End Get
        Set(ByVal value As String)
            ' OriginalCaseNumber is compared on the raw input before trimming, like the other
            ' limited string fields.
            If Me._OriginalCaseNumber = value Then Exit Property
            ' OriginalCaseNumber allows 50 characters, checked before the Trim below.
            If value.Length > 50 Then Throw New MaxLengthExceededException(value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            Me.ValueChanged("OriginalCaseNumber", Me._OriginalCaseNumber, value)
            Me._OriginalCaseNumber = value.Trim
            If Not Me._bSuppressDirty Then RaiseEvent OriginalCaseNumberChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The original tblStatute.StatuteShortDescription of the original tblCaseCharge entry that the bond belonged to.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OriginalCharge")> _
    <Description("The original tblStatute.StatuteShortDescription of the original tblCaseCharge entry that the bond belonged to.")> _
    <Category("Database Fields")> _
    Public Overridable Property OriginalCharge() As String
        Get
            Return Me._OriginalCharge
        End Get
        Set(ByVal value As String)
            If Me._OriginalCharge = value Then Exit Property
            ' OriginalCharge allows 255 characters. A 256-character value throws
            ' MaxLengthExceededException, with set_OriginalCharge as the method name.
            If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
            Me.ValueChanged("OriginalCharge", Me._OriginalCharge, value)
            ' A charge text such as " Theft " is stored as "Theft".
            Me._OriginalCharge = value.Trim
            If Not Me._bSuppressDirty Then RaiseEvent OriginalChargeChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <Description("Party ID that created this record.")> _
    <Category("Database Fields")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return Me._CreateByUserID
        End Get
        Set(ByVal value As Integer)
            ' CreateByUserID can be reassigned after creation; the setter treats it like any other
            ' Integer column.
            If Me._CreateByUserID = value Then Exit Property
            Me.ValueChanged("CreateByUserID", Me._CreateByUserID, value)
            Me._CreateByUserID = value
            If Not Me._bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <Description("The date/time this record was created.")> _
    <Category("Database Fields")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return Me._CreateDate
        End Get
        Set(ByVal value As Date)
            ' Date equality includes the time of day. The column default only applies where the
            ' database supplies it; a new row here holds Date.MinValue until assigned.
            If Me._CreateDate = value Then Exit Property
            ' For a fresh row, the old value given to ValueChanged is Date.MinValue.
            Me.ValueChanged("CreateDate", Me._CreateDate, value)
            Me._CreateDate = value
            If Not Me._bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <Description("Party ID that last modified this record.")> _
    <Category("Database Fields")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return Me._ModifyByUserID
        End Get
        Set(ByVal value As Integer)
            If Me._ModifyByUserID = value Then Exit Property
            ' ModifyByUserID is not filled from any current user here; it changes only when
            ' assigned.
            Me.ValueChanged("ModifyByUserID", Me._ModifyByUserID, value)
            Me._ModifyByUserID = value
            If Not Me._bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
        End Set
    End Property
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <Description("The last date/time this record was modified.")> _
    <Category("Database Fields")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return Me._ModifyDate
        End Get
        Set(ByVal value As Date)
            ' Date equality includes the time of day. The field is not set automatically when
            ' other properties change; it changes only when assigned.
            If Me._ModifyDate = value Then Exit Property
            ' The old modify date passed here is whatever was last assigned, or Date.MinValue on a
            ' fresh row.
            Me.ValueChanged("ModifyDate", Me._ModifyDate, value)
            Me._ModifyDate = value
            If Not Me._bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
        End Set
    End Property
    ''' <summary>
    ''' Obsolete is attached to this property, so every use of CaseEventID is flagged with that
    ''' message. The setter itself behaves like the other Integer columns.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseEventID")> _
    <Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <Category("Database Fields")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property CaseEventID() As Integer
        Get
            Return Me._CaseEventID
        End Get
        Set(ByVal value As Integer)
            ' Apart from the Obsolete attribute on the property, this setter follows the usual
            ' order: early exit, ValueChanged, store, event.
            If Me._CaseEventID = value Then Exit Property
            Me.ValueChanged("CaseEventID", Me._CaseEventID, value)
            Me._CaseEventID = value
            If Not Me._bSuppressDirty Then RaiseEvent CaseEventIDChanged(Me, EventArgs.Empty)
        End Set
    End Property
#End Region
#Region "Declare Changed Events"
    ''' <summary>
    ''' Each Changed event is raised after its field is assigned, so a handler reading the property
    ''' sees the new value. No event is raised while _bSuppressDirty is set, or when the new value
    ''' equals the old one.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""CaseBondID"" property changes.")> _
    Public Event CaseBondIDChanged As EventHandler
    ''' <summary>
    ''' Each handler receives Me as the sender and EventArgs.Empty. It has to read the property to
    ''' learn the new value, because neither the old nor the new value is passed with the event.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""CaseID"" property changes.")> _
    Public Event CaseIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CaseChargeID"" property changes.")> _
    Public Event CaseChargeIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CaseProcessActionID"" property changes.")> _
    Public Event CaseProcessActionIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""BondTypeID"" property changes.")> _
    Public Event BondTypeIDChanged As EventHandler
    ''' <summary>
    ''' BookingNumberChanged, like the other string events, is raised after the trimmed value is
    ''' stored.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""BookingNumber"" property changes.")> _
    Public Event BookingNumberChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""BondNumber"" property changes.")> _
    Public Event BondNumberChanged As EventHandler
    ''' <summary>
    ''' The amount events are separate, so a handler on BondAmountChanged does not hear a change to
    ''' the paid, available, released, realized or motioned amounts.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""BondAmount"" property changes.")> _
    Public Event BondAmountChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""BondAmountPaid"" property changes.")> _
    Public Event BondAmountPaidChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""BondAmountAvailable"" property changes.")> _
    Public Event BondAmountAvailableChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""BondAmountReleased"" property changes.")> _
    Public Event BondAmountReleasedChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""BondAmountRealized"" property changes.")> _
    Public Event BondAmountRealizedChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""BondStatus"" property changes.")> _
    Public Event BondStatusChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""Blanket"" property changes.")> _
    Public Event BlanketChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""InsurancePartyID"" property changes.")> _
    Public Event InsurancePartyIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""DepositorPartyID"" property changes.")> _
    Public Event DepositorPartyIDChanged As EventHandler
    ''' <summary>
    ''' A handler that needs every depositor change must attach to each of the depositor events,
    ''' because no combined event exists for the block.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""DepositorName"" property changes.")> _
    Public Event DepositorNameChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""DepositorAddress1"" property changes.")> _
    Public Event DepositorAddress1Changed As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""DepositorAddress2"" property changes.")> _
    Public Event DepositorAddress2Changed As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""DepositorCity"" property changes.")> _
    Public Event DepositorCityChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""DepositorState"" property changes.")> _
    Public Event DepositorStateChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""DepositorZip"" property changes.")> _
    Public Event DepositorZipChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""DepositorCountry"" property changes.")> _
    Public Event DepositorCountryChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""DefendantPartyID"" property changes.")> _
    Public Event DefendantPartyIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""DefendantName"" property changes.")> _
    Public Event DefendantNameChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""DefendantAddress1"" property changes.")> _
    Public Event DefendantAddress1Changed As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""DefendantAddress2"" property changes.")> _
    Public Event DefendantAddress2Changed As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""DefendantCity"" property changes.")> _
    Public Event DefendantCityChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""DefendantState"" property changes.")> _
    Public Event DefendantStateChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""DefendantZip"" property changes.")> _
    Public Event DefendantZipChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""DefendantCountry"" property changes.")> _
    Public Event DefendantCountryChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""AssignedToPartyID"" property changes.")> _
    Public Event AssignedToPartyIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""AssignedToName"" property changes.")> _
    Public Event AssignedToNameChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""AssignedToAddress1"" property changes.")> _
    Public Event AssignedToAddress1Changed As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""AssignedToAddress2"" property changes.")> _
    Public Event AssignedToAddress2Changed As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""AssignedToCity"" property changes.")> _
    Public Event AssignedToCityChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""AssignedToState"" property changes.")> _
    Public Event AssignedToStateChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""AssignedToZip"" property changes.")> _
    Public Event AssignedToZipChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""AssignedToCountry"" property changes.")> _
    Public Event AssignedToCountryChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""PostCaseDocketID"" property changes.")> _
    Public Event PostCaseDocketIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CanReleaseEstreated"" property changes.")> _
    Public Event CanReleaseEstreatedChanged As EventHandler
    ''' <summary>
    ''' Date events fire on any change of the full date and time value, including a move to or from
    ''' Date.MinValue.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""BondHearingDate"" property changes.")> _
    Public Event BondHearingDateChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""DateIssued"" property changes.")> _
    Public Event DateIssuedChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""PostDate"" property changes.")> _
    Public Event PostDateChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""PostByUserID"" property changes.")> _
    Public Event PostByUserIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""PostTransactionID"" property changes.")> _
    Public Event PostTransactionIDChanged As EventHandler
    ''' <summary>
    ''' HoldFeeReceiptNumberChanged is independent of IssuedBondTransactionIDChanged; assigning the
    ''' transaction ID raises only its own event.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""HoldFeeReceiptNumber"" property changes.")> _
    Public Event HoldFeeReceiptNumberChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""MasterGLID"" property changes.")> _
    Public Event MasterGLIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""ForfeitDate"" property changes.")> _
    Public Event ForfeitDateChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""ForfeitByUserID"" property changes.")> _
    Public Event ForfeitByUserIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""ForfeitTransactionID"" property changes.")> _
    Public Event ForfeitTransactionIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""FinalJudgementSentDate"" property changes.")> _
    Public Event FinalJudgementSentDateChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""FinalJudgementSentByUserID"" property changes.")> _
    Public Event FinalJudgementSentByUserIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""ReleasedDate"" property changes.")> _
    Public Event ReleasedDateChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""ReleaseByUserID"" property changes.")> _
    Public Event ReleaseByUserIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CheckID"" property changes.")> _
    Public Event CheckIDChanged As EventHandler
    ''' <summary>
    ''' CommentChanged can fire for an assignment that only adds surrounding spaces, because the
    ''' setter compares the untrimmed value.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""Comment"" property changes.")> _
    Public Event CommentChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""NonCase"" property changes.")> _
    Public Event NonCaseChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""IssuedBondTransactionID"" property changes.")> _
    Public Event IssuedBondTransactionIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""BondAmountMotioned"" property changes.")> _
    Public Event BondAmountMotionedChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""OriginalCaseNumber"" property changes.")> _
    Public Event OriginalCaseNumberChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""OriginalCharge"" property changes.")> _
    Public Event OriginalChargeChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    Public Event CreateByUserIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    Public Event CreateDateChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    Public Event ModifyByUserIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    Public Event ModifyDateChanged As EventHandler
    ''' <summary>
    ''' CaseEventIDChanged carries no Obsolete attribute, so handlers can attach to it without the
    ''' warning that using the CaseEventID property brings.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""CaseEventID"" property changes.")> _
    Public Event CaseEventIDChanged As EventHandler
#End Region
#Region "Declare Child Classes as NULL'd"
    ''' <summary>
    ''' Nothing means the collection has not been read yet. Each of the three child properties below
    ''' fills its field on first read and returns the same object afterwards.
    ''' </summary>
    Protected _FKT_CaseBondActionTakens As cCaseBondActionTakens = Nothing
    ''' <summary>
    ''' The forfeiture-realization cache follows the same lifecycle as the action-taken cache:
    ''' filled on first read, cleared when the key changes or on Dispose.
    ''' </summary>
    Protected _FKT_CasebondForfeitureRealizations As cCaseBondForfeitureRealizations = Nothing
    ''' <summary>
    ''' The related-bond cache follows the same lifecycle as the other two.
    ''' </summary>
    Protected _FKT_RelatedCaseBonds As cRelatedCaseBonds = Nothing
#End Region
    ''' <summary>
    ''' This loads, on first read, the tblCaseBondActionTaken rows whose CaseBondID equals this
    ''' bond's key. The result is cached in _FKT_CaseBondActionTakens for the life of this instance.
    ''' </summary>
    <ForeignKeyTable("tblCaseBondActionTaken", "CaseBondID", "tblCaseBond", "CaseBondID", CascadeSave:=True)> _
<Description("Returns a Collection of rows from dbo.tblCaseBond (Primary storage for Bonds, desptie the name there is no Bond table, this contains all bond related information.) based on values of CaseBondID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CaseBondActionTakens() As cCaseBondActionTakens
        Get
            ' The cache test comes first, so every read after the first skips the query and the
            ' parent setup below.
            If Me._FKT_CaseBondActionTakens Is Nothing Then
                ' This passes the field _GlobalClass, not the GlobalClass property. The child
                ' therefore receives Nothing whenever this row uses the shared global. _DB_ is
                ' whatever database this row holds.
                Me._FKT_CaseBondActionTakens = New cCaseBondActionTakens(_DB_, _GlobalClass)
                ' A row with ID 0 or less gets no query, and the new collection stays empty. That
                ' empty collection is still cached, so a read after the row gets its key returns
                ' the same object without querying. The only exception is assigning CaseBondID,
                ' which clears this cache.
                If Me.ID > 0 Then
                    ' The column list comes from the child collection through
                    ' GetCSVListofDBFields, and the table name through GetTableName, so the SELECT
                    ' follows whatever columns that class declares. Only the key is passed as a
                    ' parameter: for key 7, @CaseBondID is bound to 7.
                    Dim sSQL As String = _
"SELECT " & Me._FKT_CaseBondActionTakens.GetCSVListofDBFields() & _
" FROM " & Me._FKT_CaseBondActionTakens.GetTableName & " WITH (NOLOCK) WHERE CaseBondID = @CaseBondID"
                    ' The command comes from _DB and the parameter from _DB.Param, while the
                    ' collection was built with _DB_.
                    Dim cmd As System.Data.Common.DbCommand = Me._DB.GetCommand(sSQL)
                    ' CaseBondID reads the same field as the ID checked above, so the parameter
                    ' always matches the key that passed the ID > 0 test.
                    cmd.Parameters.Add(Me._DB.Param("@CaseBondID", Me.CaseBondID))
                    Try
                        ' Load is handed the prepared command; any exception it raises is caught
                        ' just below.
                        Me._FKT_CaseBondActionTakens.Load(cmd)
                    Catch
                        ' Resetting the field on failure keeps a half-filled collection out of the
                        ' cache. The next read starts over with a new collection and a new query
                        ' instead of returning partial rows.
                        Me._FKT_CaseBondActionTakens = Nothing
                        ' Throw with no argument rethrows the original exception with its stack
                        ' trace, so the caller sees the Load failure itself after the cache has
                        ' been cleared.
                        Throw
                    Finally
                        ' The command is released once Load returns.
                        cmd.Dispose()
                    End Try
                End If
                ' The parent links are set whether or not a query ran, so the collection of an
                ' unsaved bond is linked the same way as a loaded one.
                Me._FKT_CaseBondActionTakens.ParentItem = Me
                ' DirectCast requires the runtime object to be a cCaseBond or a subclass of it.
                ' Any other subclass of this MustInherit class throws InvalidCastException on the
                ' first read of this property.
                Me._FKT_CaseBondActionTakens.ParentCaseBond = DirectCast(Me, cCaseBond)
                ' InitChildClass runs last, after loading and after the parent links are in place.
                Me.InitChildClass(Me._FKT_CaseBondActionTakens)
            End If
            ' The cached collection is returned. Later reads skip everything above until
            ' CaseBondID changes or Dispose clears the field.
            Return Me._FKT_CaseBondActionTakens
        End Get
    End Property
    ''' <summary>
    ''' This loads, on first read, the tblCasebondForfeitureRealization rows whose CaseBondID equals
    ''' this bond's key. The result is cached in _FKT_CasebondForfeitureRealizations; assigning
    ''' a different CaseBondID clears this cache.
    ''' </summary>
    <ForeignKeyTable("tblCasebondForfeitureRealization", "CaseBondID", "tblCaseBond", "CaseBondID", CascadeSave:=True)> _
<Description("Returns a Collection of rows from dbo.tblCaseBond (Primary storage for Bonds, desptie the name there is no Bond table, this contains all bond related information.) based on values of CaseBondID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property CasebondForfeitureRealizations() As cCaseBondForfeitureRealizations
        Get
            ' The cache test comes first, so the query runs at most once per key for this row.
            If Me._FKT_CasebondForfeitureRealizations Is Nothing Then
                ' As with the action-taken collection, the child receives _GlobalClass, which is
                ' Nothing when this row uses the shared global.
                Me._FKT_CasebondForfeitureRealizations = New cCaseBondForfeitureRealizations(_DB_, _GlobalClass)
                ' The same rule applies as for action-taken rows: with ID 0 or less, no query runs
                ' and the empty collection is cached.
                If Me.ID > 0 Then
                    ' The SELECT is built from the realization collection's own field list and
                    ' table name, with the key bound as @CaseBondID.
                    Dim sSQL As String = _
"SELECT " & Me._FKT_CasebondForfeitureRealizations.GetCSVListofDBFields() & _
" FROM " & Me._FKT_CasebondForfeitureRealizations.GetTableName & " WITH (NOLOCK) WHERE CaseBondID = @CaseBondID"
                    Dim cmd As System.Data.Common.DbCommand = Me._DB.GetCommand(sSQL)
                    ' Binding the key as a parameter keeps the SQL text the same for every bond;
                    ' only the parameter value changes.
                    cmd.Parameters.Add(Me._DB.Param("@CaseBondID", Me.CaseBondID))
                    Try
                        ' Load receives the prepared command; a failure is handled by the Catch
                        ' below.
                        Me._FKT_CasebondForfeitureRealizations.Load(cmd)
                    Catch
                        ' A failed load leaves the cache empty, so the next read retries instead
                        ' of returning a partial collection.
                        Me._FKT_CasebondForfeitureRealizations = Nothing
                        ' The original exception is rethrown unchanged after the cache is reset.
                        Throw
                    Finally
                        ' The command is released once Load returns.
                        cmd.Dispose()
                    End Try
                End If
                ' ParentItem is set whether or not a query ran, so a new bond's empty collection
                ' is linked to it.
                Me._FKT_CasebondForfeitureRealizations.ParentItem = Me
                ' This cast has the same requirement: the runtime object must be a cCaseBond or a
                ' subclass of it.
                Me._FKT_CasebondForfeitureRealizations.ParentCaseBond = DirectCast(Me, cCaseBond)
                ' InitChildClass runs after loading and after both parent links are set, as for
                ' the action-taken collection.
                Me.InitChildClass(Me._FKT_CasebondForfeitureRealizations)
            End If
            ' The cached collection is returned until the key changes or Dispose runs.
            Return Me._FKT_CasebondForfeitureRealizations
        End Get
    End Property
    ''' <summary>
    ''' This loads, on first read, the tblRelatedCaseBond rows whose CaseBondID equals this bond's
    ''' key. The result is cached in _FKT_RelatedCaseBonds; assigning a different CaseBondID clears
    ''' this cache.
    ''' </summary>
    <ForeignKeyTable("tblRelatedCaseBond", "CaseBondID", "tblCaseBond", "CaseBondID", CascadeSave:=True)> _
<Description("Returns a Collection of rows from dbo.tblCaseBond (Primary storage for Bonds, desptie the name there is no Bond table, this contains all bond related information.) based on values of CaseBondID ")> _
    <Category("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property RelatedCaseBonds() As cRelatedCaseBonds
        Get
            ' The related-bond cache is filled only on first read, like the other two.
            If Me._FKT_RelatedCaseBonds Is Nothing Then
                ' The child receives _DB_ and the _GlobalClass field, which may be Nothing.
                Me._FKT_RelatedCaseBonds = New cRelatedCaseBonds(_DB_, _GlobalClass)
                ' The same rule applies as for action-taken rows: with ID 0 or less, no query runs
                ' and the empty collection is cached.
                If Me.ID > 0 Then
                    ' The query selects the related-bond collection's own columns for rows whose
                    ' CaseBondID equals this bond's key.
                    Dim sSQL As String = _
"SELECT " & Me._FKT_RelatedCaseBonds.GetCSVListofDBFields() & _
" FROM " & Me._FKT_RelatedCaseBonds.GetTableName & " WITH (NOLOCK) WHERE CaseBondID = @CaseBondID"
                    Dim cmd As System.Data.Common.DbCommand = Me._DB.GetCommand(sSQL)
                    ' The key passed here is the same field the ID > 0 test above read.
                    cmd.Parameters.Add(Me._DB.Param("@CaseBondID", Me.CaseBondID))
                    Try
                        ' Load receives the command; if it throws, the Catch below clears the
                        ' cache before rethrowing.
                        Me._FKT_RelatedCaseBonds.Load(cmd)
                    Catch
                        ' Clearing the field on failure makes the next read build a new collection
                        ' and query again.
                        Me._FKT_RelatedCaseBonds = Nothing
                        ' The exception is rethrown as it was raised.
                        Throw
                    Finally
                        ' The command is released once Load returns.
                        cmd.Dispose()
                    End Try
                End If
                ' The parent link is set even when the key is 0 and no rows were loaded.
                Me._FKT_RelatedCaseBonds.ParentItem = Me
                ' This cast has the same requirement: the runtime object must be a cCaseBond or a
                ' subclass of it.
                Me._FKT_RelatedCaseBonds.ParentCaseBond = DirectCast(Me, cCaseBond)
                ' InitChildClass is called last, after the collection is loaded and linked.
                Me.InitChildClass(Me._FKT_RelatedCaseBonds)
            End If
            ' The cached related-bond collection is returned on this and every later read until
            ' the key changes or Dispose clears it.
            Return Me._FKT_RelatedCaseBonds
        End Get
    End Property
    ''' <summary>
    ''' The base class is disposed first, and then the references to the three child caches and the
    ''' separate global are dropped. The child collections themselves are only released here, not
    ''' disposed.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base class is disposed first, while the child references and the separate global are
        ' still set.
        MyBase.Dispose(disposing)
        ' After this line, reading CaseBondActionTakens again builds and queries a new collection,
        ' since its field is Nothing.
        Me._FKT_CaseBondActionTakens = Nothing
        ' The forfeiture-realization cache is released the same way; a later read rebuilds it.
        Me._FKT_CasebondForfeitureRealizations = Nothing
        ' The related-bond cache is released the same way; a later read rebuilds it.
        Me._FKT_RelatedCaseBonds = Nothing
        ' With _GlobalClass cleared, a later read of GlobalClass returns
        ' CourtDataLayer.GlobalsShared.
        Me._GlobalClass = Nothing
    End Sub
End Class
#End Region
