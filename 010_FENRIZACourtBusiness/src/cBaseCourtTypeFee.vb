Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes


Imports FENRIZA.SharedRemoting
Imports FENRIZA.Court.Common
Imports FENRIZA.Core
Imports FENRIZA.Interfaces.Base

''' <summary>
''' Base Business Layer Class, or the Individual Table Member (Not Table). 
''' </summary>
''' <remarks>
''' </remarks>
<Serializable(), FENRIZATableInfo("tblCourtTypeFee", "Joiner table between tblCourtType and tblFee to link default fees to court case type.", FENRIZATableInfo.eClassType.BaseClass, FENRIZATableInfo.eCollectionOrItem.IsItem, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCourtTypeFee", CollectionClassName:="cCourtTypeFees", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False), System.ComponentModel.Category("Foreign Parents"), System.ComponentModel.Description("Joiner table between tblCourtType and tblFee to link default fees to court case type. - Individual Row Class for the tblCourtTypeFee Table")> Public MustInherit Class cBaseCourtTypeFee
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Provides access to the Global Class that owns this object.
    ''' </summary>
    ''' <value>Reference to the Global object that owns this object.</value>
    ''' <returns>Reference to the Global object that owns this object.</returns>
    ''' <remarks>
    ''' Note: if no Global object was set, the shared Global object is returned.
    ''' </remarks>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The fallback is read on every call rather than cached. An object built without
            ' its own Global, or with the shared one, always follows whatever
            ' CourtDataLayer.GlobalsShared holds at the moment of the call.
            If _GlobalClass IsNot Nothing Then Return _GlobalClass Else Return CourtDataLayer.GlobalsShared
        End Get
    End Property
#Region " Constructor, Destructor, and Initialization "

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' Visual Basic requires the base constructor call first. Both field assignments
        ' therefore overwrite base state, and they run before Init.
        MyBase.New(pDB)
        ' The field is filled only for a non-null Global that is not the shared one. Passing
        ' Nothing or the shared object leaves _GlobalClass as Nothing, and GlobalClass then
        ' resolves to the shared object.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        ' The base constructor has already received pDB. This line writes _DB_ again only when
        ' pDB is neither Nothing nor the shared database. With Nothing or the shared database,
        ' _DB_ keeps whatever the base constructor left in it.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Init runs last, after _GlobalClass and _DB_ are set. Anything Init or an override of
        ' it reads from those fields already holds the constructor arguments.
        Init()
    End Sub
    ''' <summary>
    ''' The base class's parameterless constructor runs implicitly. _GlobalClass and _DB_ are
    ''' not set here, so GlobalClass returns the shared object until something assigns the
    ''' field.
    ''' </summary>
    Public Sub New()
        ' Both constructors end in Init, so every instance gets the same _HasChildTable
        ' setting whichever way it was created.
        Init()
    End Sub

    ''' <summary>
    ''' Extended Class Initialize Event
    ''' </summary>
    ''' <remarks>Called in constructor to initialize variables.</remarks>
    Public Overrides Sub Init()
        ' The base initialization runs first so the line below has the final word. If
        ' MyBase.Init assigns _HasChildTable, it is overwritten here with False.
        MyBase.Init()
        ' This record has no child table. Init is Overridable, so a subclass can change the
        ' flag after calling MyBase.Init.
        _HasChildTable = False
    End Sub


#End Region ' Constructor, Destructor, and Initialization 


    ''' <summary>
    ''' Parent Type Collection, if Available
    ''' </summary>
    ''' <value>The collection that owns this object.</value>
    ''' <returns>The collection that owns this object.</returns>
    ''' <remarks></remarks>
    <System.ComponentModel.Bindable(False), System.ComponentModel.ListBindable(False), System.ComponentModel.Browsable(False), System.ComponentModel.Description("Parent Type Collection, if Available")> Public Overridable ReadOnly Property ParentCourtTypeFees() As cCourtTypeFees
        Get
            ' The base ParentCollection is returned under its specific type cCourtTypeFees.
            ' The property is hidden from binding and the property grid, so it does not appear
            ' as a bindable column.
            Return ParentCollection
        End Get
    End Property

#Region " Primary Key Property Mapped to Database Column tblCourtTypeFee.CourtTypeFeeID"

    ''' <summary>
    ''' Returns the CourtTypeFeeID for this object as an integer 
    ''' because ALL primary key fields are user defined integers 
    ''' (at least they better be or this class will fail).
    ''' </summary>
    ''' <value><c>Integer</c>: CourtTypeFeeID</value>
    ''' <returns><c>Integer</c></returns>
    ''' <remarks>
    ''' YOU MUST RENAME THE ACCESSOR TO THE SPECIFIC NAME OF THE CourtTypeFeeID COLUMN AND KEEP THE ID ACCESSOR.
    ''' </remarks>
    Public Overrides Property ID() As Integer
        ' NOTE:  If you change the variable name _CourtTypeFeeID, don't forget to change it in the sub New() as well.
        Get
            ' ID and CourtTypeFeeID both read and write _CourtTypeFeeID, so a key set through
            ' either accessor is always visible through the other. Renaming that field means
            ' changing both properties together.
            Return _CourtTypeFeeID
        End Get
        Set(ByVal Value As Integer)
            ' Setting the key through ID writes the shared field directly. Unlike the
            ' CourtTypeFeeID setter, it does no equality check, never calls ValueChanged and
            ' never raises CourtTypeFeeIDChanged. A key assigned this way therefore leaves no
            ' change record and notifies no handler, whatever the state of _bSuppressDirty.
            _CourtTypeFeeID = Value
        End Set
    End Property

#End Region ' Primary Key Property Mapped to Database Column tblCourtTypeFee.CourtTypeFeeID

#Region " Public Events for Each Property/Field Mapped to Database Column tblCourtTypeFee "

    ''' <summary>
    ''' Event fired when the value in the "CourtTypeFeeID" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the " & """CourtTypeFeeID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event CourtTypeFeeIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "CourtTypeID" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the " & """CourtTypeID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event CourtTypeIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "FeeID" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the " & """FeeID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event FeeIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "SpecialUseCode" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the " & """SpecialUseCode"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event SpecialUseCodeChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "AllowAllocate" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the " & """AllowAllocate"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event AllowAllocateChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "AddToNewCase" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the " & """AddToNewCase"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event AddToNewCaseChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "Active" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the " & """Active"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event ActiveChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "DefaultComplianceDays" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the " & """DefaultComplianceDays"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event DefaultComplianceDaysChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ExtendCompliancePFDays" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the " & """ExtendCompliancePFDays"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event ExtendCompliancePFDaysChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "InterestType" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the " & """InterestType"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event InterestTypeChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "AutoAssess" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the " & """AutoAssess"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event AutoAssessChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ExcludeFromCollections" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the " & """ExcludeFromCollections"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event ExcludeFromCollectionsChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "CreateByUserID" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the " & """CreateByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event CreateByUserIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "CreateDate" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the " & """CreateDate"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event CreateDateChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ModifyByUserID" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the " & """ModifyByUserID"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event ModifyByUserIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ModifyDate" property changes.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the " & """ModifyDate"" property changes."), System.ComponentModel.Category("Field Change Events")> Public Event ModifyDateChanged As EventHandler

#End Region ' Public Events for Each Property/Field Mapped to Database Column tblCourtTypeFee

#Region " Public Properties Mapped to Database Column tblCourtTypeFee "

    ''' <summary>
    ''' (Default Value: ) Primary Key ID field for tblCourtTypeFee
    ''' </summary>
    ''' <value><c>Integer (System.Data.DbType.Int32)</c> for store value in database created in MS SQL Server as <c>(int)</c>.</value>
    ''' <returns><c>Integer</c></returns>
    ''' <remarks>Property is browsable in the Property Grid</remarks>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key ID field for tblCourtTypeFee", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeFeeID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Primary Key ID field for tblCourtTypeFee")> Public Overridable Property CourtTypeFeeID() As Integer
        Get
            Return _CourtTypeFeeID
        End Get
        Set(ByVal Value As Integer)
            ' Assigning the value already held is a no-op: there is no ValueChanged call and
            ' no event. Reloading identical data therefore produces no change record. The same
            ' guard sits in every field setter below.
            If _CourtTypeFeeID <> Value Then
                ' ValueChanged gets the old value before the field is overwritten. Moving the
                ' assignment above this call would hand it the new value twice.
                ValueChanged("CourtTypeFeeID", _CourtTypeFeeID, Value)
                _CourtTypeFeeID = Value
                ' _bSuppressDirty gates only the per-field event. ValueChanged above has
                ' already run, so a suppressed assignment is still reported to the base class;
                ' only CourtTypeFeeIDChanged handlers stay silent. The event is raised after
                ' the assignment, so a handler that reads CourtTypeFeeID sees the new value.
                If Not _bSuppressDirty Then RaiseEvent CourtTypeFeeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' (Default Value: 0) CourtTypeID from tblCourtType to link default fees to case court type.
    ''' </summary>
    ''' <value><c>Integer (System.Data.DbType.Int32)</c> for store value in database created in MS SQL Server as <c>(int)</c>.</value>
    ''' <returns><c>Integer</c></returns>
    ''' <remarks>Property is browsable in the Property Grid</remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CourtTypeID from tblCourtType to link default fees to case court type.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("CourtTypeID from tblCourtType to link default fees to case court type.")> Public Overridable Property CourtTypeID() As Integer
        Get
            Return _CourtTypeID
        End Get
        Set(ByVal Value As Integer)
            ' CourtTypeID and FeeID together are the link this joiner row represents. Changing
            ' either one points the row at a different court type or fee while keeping the
            ' same CourtTypeFeeID.
            If _CourtTypeID <> Value Then
                ValueChanged("CourtTypeID", _CourtTypeID, Value)
                _CourtTypeID = Value
                ' The event fires only after _CourtTypeID holds the new value, so a handler
                ' that looks up the linked court type reads the new ID.
                If Not _bSuppressDirty Then RaiseEvent CourtTypeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' (Default Value: 0) FeeID from tblFee to link default fees to case court type.
    ''' </summary>
    ''' <value><c>Integer (System.Data.DbType.Int32)</c> for store value in database created in MS SQL Server as <c>(int)</c>.</value>
    ''' <returns><c>Integer</c></returns>
    ''' <remarks>Property is browsable in the Property Grid</remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="FeeID from tblFee to link default fees to case court type.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="FeeID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("FeeID from tblFee to link default fees to case court type.")> Public Overridable Property FeeID() As Integer
        Get
            Return _FeeID
        End Get
        Set(ByVal Value As Integer)
            ' Zero is both the column default and the field's initial value. A FeeID of 0
            ' therefore means the fee was never set, and nothing here rejects it.
            If _FeeID <> Value Then
                ValueChanged("FeeID", _FeeID, Value)
                _FeeID = Value
                ' Handlers of FeeIDChanged see the new FeeID. Under _bSuppressDirty the change
                ' is still passed to ValueChanged but no event is raised.
                If Not _bSuppressDirty Then RaiseEvent FeeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' (Default Value: 0) FeeSpecialUse enumeration: NORMAL = 0,FINE = 1,ADDITIONALFINE = 2,RESTITUTION = 3,PARTIALPAYMENT = 4, AFFIDAVIT = 5, FAILEDTOCOMPLETETRAFFICSCHOOL = 6, D6LATEFEE = 7,REGISTRY = 8
    ''' </summary>
    ''' <value><c>Short (System.Data.DbType.Int16)</c> for store value in database created in MS SQL Server as <c>(smallint)</c>.</value>
    ''' <returns><c>Short</c></returns>
    ''' <remarks>Property is browsable in the Property Grid</remarks>
    <DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="FeeSpecialUse enumeration: NORMAL = 0,FINE = 1,ADDITIONALFINE = 2,RESTITUTION = 3,PARTIALPAYMENT = 4, AFFIDAVIT = 5, FAILEDTOCOMPLETETRAFFICSCHOOL = 6, D6LATEFEE = 7,REGISTRY = 8", MaxLength:=2, DefaultValue:="((0))", NativeType:="smallint", OBTS:=False, ColumnName:="SpecialUseCode"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("FeeSpecialUse enumeration: NORMAL = 0,FINE = 1,ADDITIONALFINE = 2,RESTITUTION = 3,PARTIALPAYMENT = 4, AFFIDAVIT = 5, FAILEDTOCOMPLETETRAFFICSCHOOL = 6, D6LATEFEE = 7,REGISTRY = 8")> Public Overridable Property SpecialUseCode() As Short
        Get
            Return _SpecialUseCode
        End Get
        Set(ByVal Value As Short)
            ' No range check is made. Any Short value is stored and reported, including codes
            ' outside the enumeration listed in the column description.
            If _SpecialUseCode <> Value Then
                ValueChanged("SpecialUseCode", _SpecialUseCode, Value)
                _SpecialUseCode = Value
                If Not _bSuppressDirty Then RaiseEvent SpecialUseCodeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' (Default Value: ) Flag indicating whether or not the user may allocate a specific amount to this fee on the cashier screen.
    ''' </summary>
    ''' <value><c>Boolean (System.Data.DbType.Boolean)</c> for store value in database created in MS SQL Server as <c>(bit)</c>.</value>
    ''' <returns><c>Boolean</c></returns>
    ''' <remarks>Property is browsable in the Property Grid</remarks>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag indicating whether or not the user may allocate a specific amount to this fee on the cashier screen.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="AllowAllocate"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Flag indicating whether or not the user may allocate a specific amount to this fee on the cashier screen.")> Public Overridable Property AllowAllocate() As Boolean
        Get
            Return _AllowAllocate
        End Get
        Set(ByVal Value As Boolean)
            ' The column has no database default, so the stored value is whatever the object
            ' holds when written. A new object holds False.
            If _AllowAllocate <> Value Then
                ValueChanged("AllowAllocate", _AllowAllocate, Value)
                _AllowAllocate = Value
                If Not _bSuppressDirty Then RaiseEvent AllowAllocateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' (Default Value: 0) Indicates if the fee should be added during the case creation process.
    ''' </summary>
    ''' <value><c>Boolean (System.Data.DbType.Boolean)</c> for store value in database created in MS SQL Server as <c>(bit)</c>.</value>
    ''' <returns><c>Boolean</c></returns>
    ''' <remarks>Property is browsable in the Property Grid</remarks>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the fee should be added during the case creation process.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="AddToNewCase"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Indicates if the fee should be added during the case creation process.")> Public Overridable Property AddToNewCase() As Boolean
        Get
            Return _AddToNewCase
        End Get
        Set(ByVal Value As Boolean)
            ' This flag and AutoAssess are independent. Each setter records and raises its own
            ' change, and neither reads the other.
            If _AddToNewCase <> Value Then
                ValueChanged("AddToNewCase", _AddToNewCase, Value)
                _AddToNewCase = Value
                If Not _bSuppressDirty Then RaiseEvent AddToNewCaseChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' (Default Value: True) Flag to indicate if this fee is active for this courttype.
    ''' </summary>
    ''' <value><c>Boolean (System.Data.DbType.Boolean)</c> for store value in database created in MS SQL Server as <c>(bit)</c>.</value>
    ''' <returns><c>Boolean</c></returns>
    ''' <remarks>Property is browsable in the Property Grid</remarks>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate if this fee is active for this courttype.", MaxLength:=1, DefaultValue:="((1))", NativeType:="bit", OBTS:=False, ColumnName:="Active"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Flag to indicate if this fee is active for this courttype.")> Public Overridable Property Active() As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal Value As Boolean)
            ' The column default is 1, but the in-memory field starts at False. A new object
            ' counts as active only once Active is set or loaded.
            If _Active <> Value Then
                ValueChanged("Active", _Active, Value)
                _Active = Value
                If Not _bSuppressDirty Then RaiseEvent ActiveChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' (Default Value: 30) The number of days that this fee's compliance requiredby date is set to (starting from violationdate).
    ''' </summary>
    ''' <value><c>Integer (System.Data.DbType.Int32)</c> for store value in database created in MS SQL Server as <c>(int)</c>.</value>
    ''' <returns><c>Integer</c></returns>
    ''' <remarks>Property is browsable in the Property Grid</remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The number of days that this fee's compliance requiredby date is set to (starting from violationdate).", MaxLength:=4, DefaultValue:="((30))", NativeType:="int", OBTS:=False, ColumnName:="DefaultComplianceDays"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The number of days that this fee's compliance requiredby date is set to (starting from violationdate).")> Public Overridable Property DefaultComplianceDays() As Integer
        Get
            Return _DefaultComplianceDays
        End Get
        Set(ByVal Value As Integer)
            ' Any Integer is accepted, including zero and negative counts. The column default
            ' of 30 applies in the database, while a new in-memory object starts at 0.
            If _DefaultComplianceDays <> Value Then
                ValueChanged("DefaultComplianceDays", _DefaultComplianceDays, Value)
                _DefaultComplianceDays = Value
                If Not _bSuppressDirty Then RaiseEvent DefaultComplianceDaysChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' (Default Value: 0) The number of days to extend the requiredby date for all compliances of type "PF" when this fee is added to the case.
    ''' </summary>
    ''' <value><c>Integer (System.Data.DbType.Int32)</c> for store value in database created in MS SQL Server as <c>(int)</c>.</value>
    ''' <returns><c>Integer</c></returns>
    ''' <remarks>Property is browsable in the Property Grid</remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The number of days to extend the requiredby date for all compliances of type ""PF"" when this fee is added to the case.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ExtendCompliancePFDays"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The number of days to extend the requiredby date for all compliances of type ""PF"" when this fee is added to the case.")> Public Overridable Property ExtendCompliancePFDays() As Integer
        Get
            Return _ExtendCompliancePFDays
        End Get
        Set(ByVal Value As Integer)
            ' Like DefaultComplianceDays, this count is not range-checked. Zero, the column
            ' default, is the value that leaves required-by dates unchanged.
            If _ExtendCompliancePFDays <> Value Then
                ValueChanged("ExtendCompliancePFDays", _ExtendCompliancePFDays, Value)
                _ExtendCompliancePFDays = Value
                If Not _bSuppressDirty Then RaiseEvent ExtendCompliancePFDaysChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' (Default Value: ) Type of Interest enumeration 0 = None;1 = Simple; 2 = Compound
    ''' </summary>
    ''' <value><c>Short (System.Data.DbType.Int16)</c> for store value in database created in MS SQL Server as <c>(smallint)</c>.</value>
    ''' <returns><c>Short</c></returns>
    ''' <remarks>Property is browsable in the Property Grid</remarks>
    <DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Type of Interest enumeration 0 = None;1 = Simple; 2 = Compound", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="InterestType"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Type of Interest enumeration 0 = None;1 = Simple; 2 = Compound")> Public Overridable Property InterestType() As Short
        Get
            Return _InterestType
        End Get
        Set(ByVal Value As Short)
            ' InterestType is stored as a Short with no validation. The setter accepts any
            ' value, not only the 0, 1 and 2 named in the column description.
            If _InterestType <> Value Then
                ValueChanged("InterestType", _InterestType, Value)
                _InterestType = Value
                If Not _bSuppressDirty Then RaiseEvent InterestTypeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' (Default Value: 0) Indicates if the fee should auto-assess when added to the case for the specified court type.
    ''' </summary>
    ''' <value><c>Boolean (System.Data.DbType.Boolean)</c> for store value in database created in MS SQL Server as <c>(bit)</c>.</value>
    ''' <returns><c>Boolean</c></returns>
    ''' <remarks>Property is browsable in the Property Grid</remarks>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the fee should auto-assess when added to the case for the specified court type.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="AutoAssess"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Indicates if the fee should auto-assess when added to the case for the specified court type.")> Public Overridable Property AutoAssess() As Boolean
        Get
            Return _AutoAssess
        End Get
        Set(ByVal Value As Boolean)
            ' As with every other field, the change is recorded before the assignment, and the
            ' event is raised after it only when dirty tracking is not suppressed.
            If _AutoAssess <> Value Then
                ValueChanged("AutoAssess", _AutoAssess, Value)
                _AutoAssess = Value
                If Not _bSuppressDirty Then RaiseEvent AutoAssessChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' (Default Value: 0) Indicates if a fee should be excluded from the amount to send to collections, i.e. jail fees.
    ''' </summary>
    ''' <value><c>Boolean (System.Data.DbType.Boolean)</c> for store value in database created in MS SQL Server as <c>(bit)</c>.</value>
    ''' <returns><c>Boolean</c></returns>
    ''' <remarks>Property is browsable in the Property Grid</remarks>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if a fee should be excluded from the amount to send to collections, i.e. jail fees.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="ExcludeFromCollections"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Indicates if a fee should be excluded from the amount to send to collections, i.e. jail fees.")> Public Overridable Property ExcludeFromCollections() As Boolean
        Get
            Return _ExcludeFromCollections
        End Get
        Set(ByVal Value As Boolean)
            ' This flag is reported separately from Active. A fee may be excluded from
            ' collections while still active for the court type, and nothing here ties the two
            ' together.
            If _ExcludeFromCollections <> Value Then
                ValueChanged("ExcludeFromCollections", _ExcludeFromCollections, Value)
                _ExcludeFromCollections = Value
                If Not _bSuppressDirty Then RaiseEvent ExcludeFromCollectionsChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' (Default Value: 0) Party ID that created this record
    ''' </summary>
    ''' <value><c>Integer (System.Data.DbType.Int32)</c> for store value in database created in MS SQL Server as <c>(int)</c>.</value>
    ''' <returns><c>Integer</c></returns>
    ''' <remarks>Property is browsable in the Property Grid</remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Party ID that created this record")> Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            ' The audit user ID goes through the same guarded setter as the data fields.
            ' Assigning it creates a change record unless the value is unchanged.
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' (Default Value: getdate()) The date/time this record was created.
    ''' </summary>
    ''' <value><c>Date (System.Data.DbType.DateTime)</c> for store value in database created in MS SQL Server as <c>(datetime)</c>.</value>
    ''' <returns><c>Date</c></returns>
    ''' <remarks>Property is browsable in the Property Grid</remarks>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The date/time this record was created.")> Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' Date.Compare compares tick counts only, so two values that differ only in
            ' DateTimeKind count as equal and raise no change. Until first set, _CreateDate
            ' holds Date.MinValue, so any real date assigned then counts as a change.
            If Date.Compare(_CreateDate, Value) <> 0 Then
                ValueChanged("CreateDate", _CreateDate, Value)
                ' The stored Date keeps whatever DateTimeKind the caller supplied; no
                ' conversion is made here.
                _CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' (Default Value: 0) Party ID that last modified this record.
    ''' </summary>
    ''' <value><c>Integer (System.Data.DbType.Int32)</c> for store value in database created in MS SQL Server as <c>(int)</c>.</value>
    ''' <returns><c>Integer</c></returns>
    ''' <remarks>Property is browsable in the Property Grid</remarks>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("Party ID that last modified this record.")> Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            ' Stamping the same user ID again is a no-op, so repeated saves by one user add no
            ' change for this field.
            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' (Default Value: getdate()) The last date/time this record was modified.
    ''' </summary>
    ''' <value><c>Date (System.Data.DbType.DateTime)</c> for store value in database created in MS SQL Server as <c>(datetime)</c>.</value>
    ''' <returns><c>Date</c></returns>
    ''' <remarks>Property is browsable in the Property Grid</remarks>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), System.ComponentModel.Category("Database Fields"), System.ComponentModel.Description("The last date/time this record was modified.")> Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            ' Same tick comparison as CreateDate. The initial state is also Date.MinValue, so
            ' the first real assignment always passes the guard.
            If Date.Compare(_ModifyDate, Value) <> 0 Then
                ' The old value passed here is Date.MinValue when the field has never been
                ' set. Code reading the change record sees that value as the previous state.
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region ' Public Properties Mapped to Database Column tblCourtTypeFee

#Region " Private Member Variables for Each Field in Database Table tblCourtTypeFee "

    ' Member variables for each column in this classes reference table

    ''' <summary>
    ''' Reference to the Global object that owns this object.
    ''' </summary>
    ''' <remarks>
    ''' Note: When this value is Nothing, the shared Global object is used.
    ''' </remarks>
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' Private variable to hold the CourtTypeFeeID value that is mapped to the database Primary Key field.
    ''' </summary>
    Protected _CourtTypeFeeID As Integer = 0

    ''' <summary>
    ''' Private variable to hold the CourtTypeID value that is mapped to the database Foreign Key field.
    ''' </summary>
    Protected _CourtTypeID As Integer = 0

    ''' <summary>
    ''' Private variable to hold the FeeID value that is mapped to the database Foreign Key field.
    ''' </summary>
    Protected _FeeID As Integer = 0

    ''' <summary>
    ''' Private variable to hold the SpecialUseCode value that is mapped to the database field.
    ''' </summary>
    Protected _SpecialUseCode As Short = 0

    ''' <summary>
    ''' Private variable to hold the AllowAllocate value that is mapped to the database field.
    ''' </summary>
    Protected _AllowAllocate As Boolean = False

    ''' <summary>
    ''' Private variable to hold the AddToNewCase value that is mapped to the database field.
    ''' </summary>
    Protected _AddToNewCase As Boolean = False

    ''' <summary>
    ''' Private variable to hold the Active value that is mapped to the database field.
    ''' </summary>
    Protected _Active As Boolean = False

    ''' <summary>
    ''' Private variable to hold the DefaultComplianceDays value that is mapped to the database field.
    ''' </summary>
    Protected _DefaultComplianceDays As Integer = 0

    ''' <summary>
    ''' Private variable to hold the ExtendCompliancePFDays value that is mapped to the database field.
    ''' </summary>
    Protected _ExtendCompliancePFDays As Integer = 0

    ''' <summary>
    ''' Private variable to hold the InterestType value that is mapped to the database field.
    ''' </summary>
    Protected _InterestType As Short = 0

    ''' <summary>
    ''' Private variable to hold the AutoAssess value that is mapped to the database field.
    ''' </summary>
    Protected _AutoAssess As Boolean = False

    ''' <summary>
    ''' Private variable to hold the ExcludeFromCollections value that is mapped to the database field.
    ''' </summary>
    Protected _ExcludeFromCollections As Boolean = False

    ''' <summary>
    ''' Private variable to hold the CreateByUserID value that is mapped to the database field.
    ''' </summary>
    Protected _CreateByUserID As Integer = 0

    ''' <summary>
    ''' Private variable to hold the CreateDate value that is mapped to the database field.
    ''' </summary>
    Protected _CreateDate As Date = Date.MinValue

    ''' <summary>
    ''' Private variable to hold the ModifyByUserID value that is mapped to the database field.
    ''' </summary>
    Protected _ModifyByUserID As Integer = 0

    ''' <summary>
    ''' Private variable to hold the ModifyDate value that is mapped to the database field.
    ''' </summary>
    Protected _ModifyDate As Date = Date.MinValue

#End Region ' Private Member Variables for Each Field in Database Table tblCourtTypeFee

#Region " Class Finalize & Dispose Overrides "

    ''' <summary>
    ''' Frees the internal storage for this object.
    ''' </summary>
    ''' <param name="disposing">Set to true to release managed resources as well as unmanaged resources.</param>
    ''' <remarks>
    ''' Calls the base implementation, then releases the reference to the Global object.
    ''' </remarks>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base Dispose runs with the same disposing flag. The Global reference below is
        ' dropped whether disposing is True or False.
        MyBase.Dispose(disposing)
        ' The Global reference is cleared only after the base Dispose has run, so base
        ' disposal code can still reach it. Afterwards GlobalClass falls back to the shared
        ' object instead of returning Nothing.
        _GlobalClass = Nothing
    End Sub ' Dispose

#End Region ' Class Finalize & Dispose Overrides

End Class ' cBaseCourtTypeFee
