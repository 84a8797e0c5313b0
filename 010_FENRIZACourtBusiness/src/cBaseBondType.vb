' Holds one row of the bond type table in memory: each column lives in a protected field behind a
' property whose setter exits on an equal value, passes the field name with the old and new values
' to ValueChanged, stores the new value and, unless _bSuppressDirty is set, raises the matching
' Changed event. Three child collections keyed by BondTypeID are built on first read. Each is
' filled by a parameterized query when the item has a positive ID, linked back to this item, and
' cached until the BondTypeID setter or Dispose clears it. The constructors keep a per-item
' database and globals object only when these differ from the shared ones, and both end by running
' Init. The class is MustInherit, and its child loaders cast the instance to cBondType, so objects
' reaching those loaders must be of that type.
Option Strict On
Imports System.ComponentModel
Imports System.Data.Common
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' The FENRIZATableInfo attribute ties the class to tblBondType and names cBondType and cBondTypes
''' as its item and collection classes. The two System.ComponentModel attributes supply the category
''' and description text that designers and property grids show for the type.
''' </summary>
<Serializable(), _
FENRIZATableInfo("tblBondType", "Holds list of Bond Types and information about the bondtypes.", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cBondType", CollectionClassName:="cBondTypes", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False), _
Global.System.ComponentModel.Category("Foreign Parents"), _
Global.System.ComponentModel.Description("Holds list of Bond Types and information about the bondtypes. - Individual Row Class for the tblBondType Table")> _
Public MustInherit Class cBaseBondType
   Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem


#Region " Data Storage Declarations"
	' Individual Member Variables

       Protected _GlobalClass As cGlobal = Nothing

       ' These are the raw data variables
    Protected _BondTypeID As Integer = 0
    ''' <summary>
    ''' String fields start as String.Empty rather than Nothing. Their setters compare the input
    ''' with these fields, and VB treats Nothing as equal to an empty string, so assigning Nothing
    ''' to a fresh item exits at the equality check and raises nothing.
    ''' </summary>
    Protected _BondTypeCode As String = String.Empty
    Protected _Description As String = String.Empty
    ''' <summary>
    ''' Integer link fields start at 0, so assigning 0 to a freshly built item exits at the equality
    ''' check. No ValueChanged call is made and no event fires until a different number arrives.
    ''' </summary>
    Protected _PostDocketCodeID As Integer = 0
    Protected _SequenceNumberID As Integer = 0
    ''' <summary>
    ''' Every Boolean flag starts False, so on a fresh item only an assignment of True gets past a
    ''' setter's equality check. Setting False leaves the item untouched.
    ''' </summary>
    Protected _IncludeBondTypeInBondNumber As Boolean = False
    Protected _MasterGLID As Integer = 0
    Protected _UseForFeesFines As Boolean = False
    Protected _IncludeInCloseout As Boolean = False
    Protected _RequireChargeLink As Boolean = False
    Protected _RequireDefendantInfoToPost As Boolean = False
    Protected _RequireDepositorInfoToPost As Boolean = False
    Protected _RequireDefendantInfoToRelease As Boolean = False
    Protected _RequireDepositorInfoToRelease As Boolean = False
    Protected _RequireChargesDisposedToRelease As Boolean = False
    Protected _RequireIssuedDate As Boolean = False
    Protected _ShowInsuranceInfo As Boolean = False
    Protected _SavePayEstreatureTransaction As Boolean = False
    Protected _RequirePayFeesOnRelease As Boolean = False
    Protected _PropmptForReceiptOnRelease As Boolean = False
    ''' <summary>
    ''' Holds up to 100 characters once trimmed. The setter measures the raw input against that
    ''' limit before trimming it.
    ''' </summary>
    Protected _RealizationStartDateFieldName As String = String.Empty
    Protected _ShowOriginalCase As Boolean = False
    Protected _CreateByUserID As Integer = 0
       ''' <summary>
       ''' Audit dates start at Date.MinValue. Assigning Date.MinValue to a fresh item is a no-op,
       ''' while any real date differs from it and is reported through ValueChanged.
       ''' </summary>
       Protected _CreateDate As DateTime = Date.MinValue
    Protected _ModifyByUserID As Integer = 0
       Protected _ModifyDate As DateTime = Date.MinValue
    ''' <summary>
    ''' The flags from here on follow the same field-plus-property pattern as those above. Each has
    ''' a Boolean default of False and no validation beyond the equality exit.
    ''' </summary>
    Protected _RequireCourtEvent As Boolean = False
    Protected _DefaultPostDateToIssueDate As Boolean = False
    Protected _DefaultIssueDate As Boolean = False
    Protected _RequireDepositorParty As Boolean = False
    Protected _RequireDefendantParty As Boolean = False
    Protected _WarnIfBookingNumberNotFound As Boolean = False
    Protected _RequireInsuranceInfoToPost As Boolean = False
    ''' <summary>
    ''' Both this field's column attribute and BondTypeID's are marked PrimaryKey, yet ID maps only
    ''' to _BondTypeID. Only _BondTypeID decides whether the child loaders query and which rows they
    ''' fetch.
    ''' </summary>
    Protected _CourtID As Integer = 0


#End Region

#Region " Constructors - Destructor "

       ''' <summary>
       ''' The global class for this item, or the shared globals if none was given.
       ''' </summary>
       Public ReadOnly Property GlobalClass() As cGlobal
           Get
               ' A per-item globals object takes precedence. Callers read this one property
               ' whichever constructor built the item, instead of checking _GlobalClass
               ' themselves.
               If _GlobalClass IsNot Nothing Then
                   Return _GlobalClass
               Else
                   ' Reached after the parameterless constructor, after a constructor call that
                   ' passed Nothing or GlobalsShared itself, and after Dispose has cleared
                   ' _GlobalClass.
                   Return GlobalsShared
               End If
           End Get
       End Property

	''' <summary>
	''' The base constructor runs first with pDB. Only then are the per-item database and globals
	''' recorded, and Init is called last so it sees both fields already set.
	''' </summary>
	Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
		MyBase.New(pDB)
           ' Both tests must pass before pGlobal is stored. Passing the shared globals leaves
           ' _GlobalClass Nothing, so GlobalClass reads GlobalsShared at each call instead of
           ' keeping a stored reference to it.
           If (Not pGlobal Is Nothing) Then
             If pGlobal IsNot GlobalsShared Then
               _GlobalClass = pGlobal
             End If
         End If

         ' _DB_ is overwritten only for a database that is neither the shared one nor Nothing. In
         ' the other two cases _DB_ keeps whatever value it held once the base constructor
         ' returned.
         If (Not pDB Is DataBaseShared) Then
             If (Not pDB Is Nothing) Then
             _DB_ = pDB
                 End If
             End If
		' Init is overridable and is called from the constructor. An override in a derived class
		' therefore runs before that class's own constructor body and field initializers have run.
		Init()

	End Sub

	''' <summary>
	''' Sets neither _GlobalClass nor _DB_ in this class, so GlobalClass falls back to
	''' GlobalsShared. The database is whatever the parameterless base constructor supplies.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Init()
	End Sub

       ''' <summary>
       ''' The base Init runs first and the flag is set after it. _HasChildTable therefore ends up
       ''' True whatever the base initialization assigns to it.
       ''' </summary>
       Public Overrides Sub Init()
           MyBase.Init()
           _HasChildTable = True
       End Sub

    ' Handle Parent Class Here

    '''<summary>
    '''Parent Type Collection, if Available
    '''</summary>
    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.ListBindable(False)> _
    <System.ComponentModel.Browsable(False)> _
    <Global.System.ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentBondTypes() As cBondTypes
      Get
                 ' CType on a reference type gives Nothing when ParentCollection is Nothing. It
                 ' throws InvalidCastException when the parent collection is some other collection
                 ' type.
                 Return CType(ParentCollection, cBondTypes)
              End Get
    End Property

       ''' <summary>
       '''  Override of the ID, mapped to the BondTypeID.
       ''' </summary>
       ''' <value>The ID</value>
       ''' <returns>ID</returns>
       Public Overrides Property ID() As Integer
           Get
               ' ID and BondTypeID read the same field. The ID > 0 test in each child loader and
               ' the @BondTypeID value it binds therefore always refer to the same key.
               Return _BondTypeID
           End Get
           Set(ByVal Value As Integer)
               ' Writes the key field directly. Unlike the BondTypeID setter, it clears no cached
               ' child collections, calls no ValueChanged and raises no BondTypeIDChanged, so
               ' collections loaded under the old key stay cached after a change made through ID.
               _BondTypeID = Value 
               End Set
       End Property

#End Region

#Region " Property Changed Events"

	''' <summary>
	''' Each Changed event below is raised by its own property setter after the new value is stored.
	''' It fires only when the value really changed and _bSuppressDirty is False, with this item as
	''' sender and EventArgs.Empty as arguments.
	''' </summary>
	<Global.System.ComponentModel.Description("Event fired when the value in the ""BondTypeID"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
	Public Event BondTypeIDChanged As System.EventHandler
   <Global.System.ComponentModel.Description("Event fired when the value in the ""BondTypeCode"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
   Public Event BondTypeCodeChanged As System.EventHandler
   <Global.System.ComponentModel.Description("Event fired when the value in the ""Description"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
   Public Event DescriptionChanged As System.EventHandler
   <Global.System.ComponentModel.Description("Event fired when the value in the ""PostDocketCodeID"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
   Public Event PostDocketCodeIDChanged As System.EventHandler
   <Global.System.ComponentModel.Description("Event fired when the value in the ""SequenceNumberID"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
   Public Event SequenceNumberIDChanged As System.EventHandler
   <Global.System.ComponentModel.Description("Event fired when the value in the ""IncludeBondTypeInBondNumber"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
   Public Event IncludeBondTypeInBondNumberChanged As System.EventHandler
   <Global.System.ComponentModel.Description("Event fired when the value in the ""MasterGLID"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
   Public Event MasterGLIDChanged As System.EventHandler
   <Global.System.ComponentModel.Description("Event fired when the value in the ""UseForFeesFines"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
   Public Event UseForFeesFinesChanged As System.EventHandler
   <Global.System.ComponentModel.Description("Event fired when the value in the ""IncludeInCloseout"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
   Public Event IncludeInCloseoutChanged As System.EventHandler
   <Global.System.ComponentModel.Description("Event fired when the value in the ""RequireChargeLink"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
   Public Event RequireChargeLinkChanged As System.EventHandler
   <Global.System.ComponentModel.Description("Event fired when the value in the ""RequireDefendantInfoToPost"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
   Public Event RequireDefendantInfoToPostChanged As System.EventHandler
   <Global.System.ComponentModel.Description("Event fired when the value in the ""RequireDepositorInfoToPost"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
   Public Event RequireDepositorInfoToPostChanged As System.EventHandler
   <Global.System.ComponentModel.Description("Event fired when the value in the ""RequireDefendantInfoToRelease"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
   Public Event RequireDefendantInfoToReleaseChanged As System.EventHandler
   <Global.System.ComponentModel.Description("Event fired when the value in the ""RequireDepositorInfoToRelease"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
   Public Event RequireDepositorInfoToReleaseChanged As System.EventHandler
   <Global.System.ComponentModel.Description("Event fired when the value in the ""RequireChargesDisposedToRelease"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
   Public Event RequireChargesDisposedToReleaseChanged As System.EventHandler
   <Global.System.ComponentModel.Description("Event fired when the value in the ""RequireIssuedDate"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
   Public Event RequireIssuedDateChanged As System.EventHandler
   <Global.System.ComponentModel.Description("Event fired when the value in the ""ShowInsuranceInfo"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
   Public Event ShowInsuranceInfoChanged As System.EventHandler
   <Global.System.ComponentModel.Description("Event fired when the value in the ""SavePayEstreatureTransaction"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
   Public Event SavePayEstreatureTransactionChanged As System.EventHandler
   <Global.System.ComponentModel.Description("Event fired when the value in the ""RequirePayFeesOnRelease"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
   Public Event RequirePayFeesOnReleaseChanged As System.EventHandler
   <Global.System.ComponentModel.Description("Event fired when the value in the ""PropmptForReceiptOnRelease"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
   Public Event PropmptForReceiptOnReleaseChanged As System.EventHandler
   <Global.System.ComponentModel.Description("Event fired when the value in the ""RealizationStartDateFieldName"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
   Public Event RealizationStartDateFieldNameChanged As System.EventHandler
   <Global.System.ComponentModel.Description("Event fired when the value in the ""ShowOriginalCase"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
   Public Event ShowOriginalCaseChanged As System.EventHandler
   ''' <summary>
   ''' The four audit events behave like the data-field events. Nothing in this class assigns the
   ''' audit properties itself, so these fire only when some caller sets them with a new value.
   ''' </summary>
   <Global.System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
   Public Event CreateByUserIDChanged As System.EventHandler
   <Global.System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
   Public Event CreateDateChanged As System.EventHandler
   <Global.System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
   Public Event ModifyByUserIDChanged As System.EventHandler
   <Global.System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
   Public Event ModifyDateChanged As System.EventHandler
   <Global.System.ComponentModel.Description("Event fired when the value in the ""RequireCourtEvent"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
   Public Event RequireCourtEventChanged As System.EventHandler
   <Global.System.ComponentModel.Description("Event fired when the value in the ""DefaultPostDateToIssueDate"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
   Public Event DefaultPostDateToIssueDateChanged As System.EventHandler
   <Global.System.ComponentModel.Description("Event fired when the value in the ""DefaultIssueDate"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
   Public Event DefaultIssueDateChanged As System.EventHandler
   <Global.System.ComponentModel.Description("Event fired when the value in the ""RequireDepositorParty"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
   Public Event RequireDepositorPartyChanged As System.EventHandler
   <Global.System.ComponentModel.Description("Event fired when the value in the ""RequireDefendantParty"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
   Public Event RequireDefendantPartyChanged As System.EventHandler
   <Global.System.ComponentModel.Description("Event fired when the value in the ""WarnIfBookingNumberNotFound"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
   Public Event WarnIfBookingNumberNotFoundChanged As System.EventHandler
   <Global.System.ComponentModel.Description("Event fired when the value in the ""RequireInsuranceInfoToPost"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
   Public Event RequireInsuranceInfoToPostChanged As System.EventHandler
   ''' <summary>
   ''' CourtIDChanged is the last event, and no event exists for the three child collections.
   ''' Replacing or reloading a collection is signalled only indirectly, through BondTypeIDChanged.
   ''' </summary>
   <Global.System.ComponentModel.Description("Event fired when the value in the ""CourtID"" property changes."), Global.System.ComponentModel.Category("Field Change Events")> _
   Public Event CourtIDChanged As System.EventHandler

#End Region

#Region " Public Properties "

	''' <summary>
    ''' This column is the Primary Key; the individual Id number for the row.
	''' </summary>
	<DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key for the Bond Type Table", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="BondTypeID"), _
		Global.System.ComponentModel.Category("Database Fields"), _
		Global.System.ComponentModel.Description("Primary Key for the Bond Type Table")> _
	Public Overridable Property BondTypeID() As Integer
       Get
               ' Returns the stored key. On a new item it stays 0 until assigned, and 0 tells the
               ' child loaders to skip their queries.
               Return _BondTypeID
           End Get
           Set(ByVal Value As Integer)
             ' An equal value exits before any side effect, so reassigning the current key keeps
             ' the child caches and raises nothing.
             If _BondTypeID = Value Then Exit Property
             ' Drops the cached child collections, so the next read of each child property
             ' queries again with the new key.
             _FKT_BondTypeForfeitureRealizationSchedules = Nothing
             _FKT_BondTypeBondStatuses = Nothing
             _FKT_BondTypeFees = Nothing
             ' ValueChanged is called while _BondTypeID still holds the old key, with the new key
             ' as its third argument. By this point the three child caches have already been
             ' cleared.
             ValueChanged("BondTypeID", _BondTypeID, value)
             _BondTypeID = value
                    ' The event fires after the assignment. A handler that reads a child
                    ' collection therefore finds an empty cache and triggers a new query with the
                    ' new key, for example WHERE BondTypeID = 12 after a change from 5 to 12.
                    If Not _bSuppressDirty Then RaiseEvent BondTypeIDChanged(Me, EventArgs.Empty)
           End Set
       End Property

     ''' <summary>
     ''' Brief code of the bond type.
     ''' </summary>
     <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Bond type code", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="BondTypeCode"), _
     Global.System.ComponentModel.Category("Database Fields"), _
     Global.System.ComponentModel.Description("Bond type code")> _
     Public Overridable Property BondTypeCode() As String
       Get
         Return _BondTypeCode
       End Get
       Set(ByVal Value As String)
         ' The comparison uses the untrimmed input against the stored, already trimmed code.
         ' Assigning "AB " while "AB" is stored passes this check, reports "AB " to ValueChanged
         ' and raises BondTypeCodeChanged, yet the stored code stays "AB".
         If (_BondTypeCode = Value) Then Exit Property

				' The 50-character limit is tested before trimming. A 48-character code with three
				' trailing spaces (51 characters) is rejected even though its trimmed form would
				' fit. A Nothing value that got past the equality check throws
				' NullReferenceException here, before anything changes.
				If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
	                ' ValueChanged receives the raw input while the field keeps Value.Trim(). The
	                ' two differ whenever the input carries leading or trailing spaces.
	                ValueChanged("BondTypeCode", _BondTypeCode, Value)
                       _BondTypeCode = Value.Trim()
               If Not _bSuppressDirty Then RaiseEvent BondTypeCodeChanged(Me, EventArgs.Empty)

       End Set
     End Property

     ''' <summary>
     ''' English text description of the bond type.
     ''' </summary>
     <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="English Description for the Bond Type Code", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Description"), _
     Global.System.ComponentModel.Category("Database Fields"), _
     Global.System.ComponentModel.Description("English Description for the Bond Type Code")> _
     Public Overridable Property Description() As String
       Get
         Return _Description
       End Get
       Set(ByVal Value As String)
         ' Callers must pass a non-Nothing string unless the stored description is empty. Nothing
         ' compares equal only to an empty string and exits here; in any other case it reaches
         ' Value.Length below and throws.
         If (_Description = Value) Then Exit Property

				' The limit of 255 matches the MaxLength in this property's column attribute. The
				' exception carries the rejected value, the limit, the table name from
				' GetTableName and the name of the running setter.
				If Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
	                ValueChanged("Description", _Description, Value)
                       ' The description is trimmed on storage. A later assignment of the same
                       ' text with different padding passes the equality check again and is
                       ' reported again.
                       _Description = Value.Trim()
               If Not _bSuppressDirty Then RaiseEvent DescriptionChanged(Me, EventArgs.Empty)

       End Set
     End Property

     ''' <summary>
     ''' Docket code associated with this bond type.
     ''' </summary>
     <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Docket Code Associated with this Bond Type", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="PostDocketCodeID"), _
     Global.System.ComponentModel.Category("Database Fields"), _
     Global.System.ComponentModel.Description("Docket Code Associated with this Bond Type")> _
     Public Overridable Property PostDocketCodeID() As Integer
       Get
         Return _PostDocketCodeID
       End Get
       Set(ByVal Value As Integer)
         ' Each setter runs the same four steps in this order: equality exit, ValueChanged with
         ' the old value, assignment, then the optional event. That order lets ValueChanged see
         ' the old value and lets event handlers see the new one.
         If _PostDocketCodeID = Value Then Exit Property
               ValueChanged("PostDocketCodeID", _PostDocketCodeID, Value)
                       _PostDocketCodeID = Value
               ' With _bSuppressDirty True, the value is still stored and still reported to
               ' ValueChanged. Only the PostDocketCodeIDChanged event is withheld.
               If Not _bSuppressDirty Then RaiseEvent PostDocketCodeIDChanged(Me, EventArgs.Empty)
           End Set
       End Property

     ''' <summary>
     ''' Sequence number used to auto-assign the bond number.
     ''' </summary>
     <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="tblSequenceNumberID to be used to autoassign the bondnumber.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SequenceNumberID"), _
     Global.System.ComponentModel.Category("Database Fields"), _
     Global.System.ComponentModel.Description("tblSequenceNumberID to be used to autoassign the bondnumber.")> _
     Public Overridable Property SequenceNumberID() As Integer
       Get
         Return _SequenceNumberID
       End Get
       Set(ByVal Value As Integer)
         ' Moving from 0 to 7, for example, calls ValueChanged("SequenceNumberID", 0, 7), stores 7
         ' and, unless events are suppressed, raises SequenceNumberIDChanged. Setting 7 a second
         ' time exits here.
         If _SequenceNumberID = Value Then Exit Property
               ValueChanged("SequenceNumberID", _SequenceNumberID, Value)
                       _SequenceNumberID = Value
               If Not _bSuppressDirty Then RaiseEvent SequenceNumberIDChanged(Me, EventArgs.Empty)
           End Set
       End Property

     ''' <summary>
     ''' When a bond number is auto-assigned, indicates if the BondTypeCode should be included as part of the number.
     ''' </summary>
     <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if auto-assigned bond numbers prefixes the bond number with the bond type.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="IncludeBondTypeInBondNumber"), _
     Global.System.ComponentModel.Category("Database Fields"), _
     Global.System.ComponentModel.Description("Indicates if auto-assigned bond numbers prefixes the bond number with the bond type.")> _
     Public Overridable Property IncludeBondTypeInBondNumber() As Boolean
       Get
         Return _IncludeBondTypeInBondNumber
       End Get
       Set(ByVal Value As Boolean)
         ' For a Boolean, only a real flip from False to True or back gets past this line. Setting
         ' True twice is reported once.
         If _IncludeBondTypeInBondNumber = Value Then Exit Property
               ValueChanged("IncludeBondTypeInBondNumber", _IncludeBondTypeInBondNumber, Value)
                       _IncludeBondTypeInBondNumber = Value
               If Not _bSuppressDirty Then RaiseEvent IncludeBondTypeInBondNumberChanged(Me, EventArgs.Empty)
           End Set
       End Property

     ''' <summary>
     ''' Link to the master GL ID.
     ''' </summary>
     <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Link to the Master GLID", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="MasterGLID"), _
     Global.System.ComponentModel.Category("Database Fields"), _
     Global.System.ComponentModel.Description("Link to the Master GLID")> _
     Public Overridable Property MasterGLID() As Integer
       Get
         Return _MasterGLID
       End Get
       Set(ByVal Value As Integer)
         ' No range or existence check is made. Any Int32, including 0 and negative values, is
         ' stored exactly as given.
         If _MasterGLID = Value Then Exit Property
               ValueChanged("MasterGLID", _MasterGLID, Value)
                       _MasterGLID = Value
               If Not _bSuppressDirty Then RaiseEvent MasterGLIDChanged(Me, EventArgs.Empty)
           End Set
       End Property

     ''' <summary>
     ''' True or False to indicate whether or not this BondType is valid for paying Fees and Fines.
     ''' </summary>
     <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if this bond type is valid for paying of Fees and Fines", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="UseForFeesFines"), _
     Global.System.ComponentModel.Category("Database Fields"), _
     Global.System.ComponentModel.Description("Indicates if this bond type is valid for paying of Fees and Fines")> _
     Public Overridable Property UseForFeesFines() As Boolean
       Get
         Return _UseForFeesFines
       End Get
       Set(ByVal Value As Boolean)
         If _UseForFeesFines = Value Then Exit Property
               ' The first ValueChanged argument is a string literal that matches the ColumnName
               ' in this property's DBColumn attribute. Renaming the property or the column
               ' without updating both makes them disagree.
               ValueChanged("UseForFeesFines", _UseForFeesFines, Value)
                       _UseForFeesFines = Value
               If Not _bSuppressDirty Then RaiseEvent UseForFeesFinesChanged(Me, EventArgs.Empty)
           End Set
       End Property

     ''' <summary>
     ''' True or False to indicate whether the transaction associated with this bond type should be included in the closeout screen.
     ''' </summary>
     <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="True or False to indicate whether the transaction associated with this bond type should be included in the closeout screen.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="IncludeInCloseout"), _
     Global.System.ComponentModel.Category("Database Fields"), _
     Global.System.ComponentModel.Description("True or False to indicate whether the transaction associated with this bond type should be included in the closeout screen.")> _
     Public Overridable Property IncludeInCloseout() As Boolean
       Get
         Return _IncludeInCloseout
       End Get
       Set(ByVal Value As Boolean)
         ' Like every flag here, the value is only stored and reported. Nothing in this class
         ' reads it to change its own behaviour.
         If _IncludeInCloseout = Value Then Exit Property
               ValueChanged("IncludeInCloseout", _IncludeInCloseout, Value)
                       _IncludeInCloseout = Value
               If Not _bSuppressDirty Then RaiseEvent IncludeInCloseoutChanged(Me, EventArgs.Empty)
           End Set
       End Property

     ''' <summary>
     ''' True or False to indicate whether or not this BondType requires a link to a CaseCharge.
     ''' </summary>
     <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not this bondtype requires a link to a casecharge.Also used to require the charge be disposed before bond can be released.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="RequireChargeLink"), _
     Global.System.ComponentModel.Category("Database Fields"), _
     Global.System.ComponentModel.Description("Flag to indicate whether or not this bondtype requires a link to a casecharge.Also used to require the charge be disposed before bond can be released.")> _
     Public Overridable Property RequireChargeLink() As Boolean
       Get
         Return _RequireChargeLink
       End Get
       Set(ByVal Value As Boolean)
         ' Stored independently of RequireChargesDisposedToRelease. Changing one flag never
         ' changes the other in this class.
         If _RequireChargeLink = Value Then Exit Property
               ValueChanged("RequireChargeLink", _RequireChargeLink, Value)
                       _RequireChargeLink = Value
               If Not _bSuppressDirty Then RaiseEvent RequireChargeLinkChanged(Me, EventArgs.Empty)
           End Set
       End Property

     ''' <summary>
     ''' True or False indicating whether Defendant information is required when posting a bond.
     ''' </summary>
     <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag indicating whether or not Defendant info is required to post.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="RequireDefendantInfoToPost"), _
     Global.System.ComponentModel.Category("Database Fields"), _
     Global.System.ComponentModel.Description("Flag indicating whether or not Defendant info is required to post.")> _
     Public Overridable Property RequireDefendantInfoToPost() As Boolean
       Get
         Return _RequireDefendantInfoToPost
       End Get
       Set(ByVal Value As Boolean)
         ' This flag and the three post/release flags that follow are four separate columns. Each
         ' setter touches only its own field and raises only its own event.
         If _RequireDefendantInfoToPost = Value Then Exit Property
               ValueChanged("RequireDefendantInfoToPost", _RequireDefendantInfoToPost, Value)
                       _RequireDefendantInfoToPost = Value
               If Not _bSuppressDirty Then RaiseEvent RequireDefendantInfoToPostChanged(Me, EventArgs.Empty)
           End Set
       End Property

     ''' <summary>
     ''' True or False indicating whether Depositor information is required when posting a bond.
     ''' </summary>
     <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag indicating whether or not Depositor info is required to post.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="RequireDepositorInfoToPost"), _
     Global.System.ComponentModel.Category("Database Fields"), _
     Global.System.ComponentModel.Description("Flag indicating whether or not Depositor info is required to post.")> _
     Public Overridable Property RequireDepositorInfoToPost() As Boolean
       Get
         Return _RequireDepositorInfoToPost
       End Get
       Set(ByVal Value As Boolean)
         If _RequireDepositorInfoToPost = Value Then Exit Property
               ValueChanged("RequireDepositorInfoToPost", _RequireDepositorInfoToPost, Value)
                       _RequireDepositorInfoToPost = Value
               If Not _bSuppressDirty Then RaiseEvent RequireDepositorInfoToPostChanged(Me, EventArgs.Empty)
           End Set
       End Property

     ''' <summary>
     ''' True or False indicating whether Defendant information is required when releasing a bond.
     ''' </summary>
     <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag indicating whether or not Defendant info is required to release.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="RequireDefendantInfoToRelease"), _
     Global.System.ComponentModel.Category("Database Fields"), _
     Global.System.ComponentModel.Description("Flag indicating whether or not Defendant info is required to release.")> _
     Public Overridable Property RequireDefendantInfoToRelease() As Boolean
       Get
         Return _RequireDefendantInfoToRelease
       End Get
       Set(ByVal Value As Boolean)
         If _RequireDefendantInfoToRelease = Value Then Exit Property
               ValueChanged("RequireDefendantInfoToRelease", _RequireDefendantInfoToRelease, Value)
                       _RequireDefendantInfoToRelease = Value
               If Not _bSuppressDirty Then RaiseEvent RequireDefendantInfoToReleaseChanged(Me, EventArgs.Empty)
           End Set
       End Property

     ''' <summary>
     ''' True or False indicating whether Depositor information is required when releasing a bond.
     ''' </summary>
     <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag indicating whether or not Depositor info is required to release.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="RequireDepositorInfoToRelease"), _
     Global.System.ComponentModel.Category("Database Fields"), _
     Global.System.ComponentModel.Description("Flag indicating whether or not Depositor info is required to release.")> _
     Public Overridable Property RequireDepositorInfoToRelease() As Boolean
       Get
         Return _RequireDepositorInfoToRelease
       End Get
       Set(ByVal Value As Boolean)
         If _RequireDepositorInfoToRelease = Value Then Exit Property
               ValueChanged("RequireDepositorInfoToRelease", _RequireDepositorInfoToRelease, Value)
                       _RequireDepositorInfoToRelease = Value
               If Not _bSuppressDirty Then RaiseEvent RequireDepositorInfoToReleaseChanged(Me, EventArgs.Empty)
           End Set
       End Property

     ''' <summary>
     ''' True or False to indicate whether charges linked to this bond type must be disposed before the bond can be released.
     ''' </summary>
     <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if charges must be disposed to allow the release of the bond.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="RequireChargesDisposedToRelease"), _
     Global.System.ComponentModel.Category("Database Fields"), _
     Global.System.ComponentModel.Description("Indicates if charges must be disposed to allow the release of the bond.")> _
     Public Overridable Property RequireChargesDisposedToRelease() As Boolean
       Get
         Return _RequireChargesDisposedToRelease
       End Get
       Set(ByVal Value As Boolean)
         If _RequireChargesDisposedToRelease = Value Then Exit Property
               ValueChanged("RequireChargesDisposedToRelease", _RequireChargesDisposedToRelease, Value)
                       _RequireChargesDisposedToRelease = Value
               ' Raises RequireChargesDisposedToReleaseChanged only after the field holds the new
               ' value, so a handler reading the property sees the updated flag.
               If Not _bSuppressDirty Then RaiseEvent RequireChargesDisposedToReleaseChanged(Me, EventArgs.Empty)
           End Set
       End Property

     ''' <summary>
     ''' True or False to indicate whether an Issued date is required before the Issue or Post operation occur for a bond of this bond type.
     ''' </summary>
     <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the Issued Date is required prior to the Issue or Post process.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="RequireIssuedDate"), _
     Global.System.ComponentModel.Category("Database Fields"), _
     Global.System.ComponentModel.Description("Indicates if the Issued Date is required prior to the Issue or Post process.")> _
     Public Overridable Property RequireIssuedDate() As Boolean
       Get
         Return _RequireIssuedDate
       End Get
       Set(ByVal Value As Boolean)
         ' Setter steps as for the other flags. The Boolean input needs no null or length
         ' handling.
         If _RequireIssuedDate = Value Then Exit Property
               ValueChanged("RequireIssuedDate", _RequireIssuedDate, Value)
                       _RequireIssuedDate = Value
               If Not _bSuppressDirty Then RaiseEvent RequireIssuedDateChanged(Me, EventArgs.Empty)
           End Set
       End Property

     ''' <summary>
     ''' Indicates if the Insurance Info group box should be visible on ucCaseBond.
     ''' </summary>
     <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Bit field indicating whether or not to show the insurance info group box in ucCasebond.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ShowInsuranceInfo"), _
     Global.System.ComponentModel.Category("Database Fields"), _
     Global.System.ComponentModel.Description("Bit field indicating whether or not to show the insurance info group box in ucCasebond.")> _
     Public Overridable Property ShowInsuranceInfo() As Boolean
       Get
         Return _ShowInsuranceInfo
       End Get
       Set(ByVal Value As Boolean)
         ' Changing this display flag goes through ValueChanged like any data column.
         If _ShowInsuranceInfo = Value Then Exit Property
               ValueChanged("ShowInsuranceInfo", _ShowInsuranceInfo, Value)
                       _ShowInsuranceInfo = Value
               If Not _bSuppressDirty Then RaiseEvent ShowInsuranceInfoChanged(Me, EventArgs.Empty)
           End Set
       End Property

     ''' <summary>
     ''' Flag to indicate whether or not to save the full pay estreature transactions (TRUE) or post them (FALSE).
     ''' </summary>
     <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not to save the pay estreature transaction (TRUE) or post the pay estreature transaction (FALSE).", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="SavePayEstreatureTransaction"), _
     Global.System.ComponentModel.Category("Database Fields"), _
     Global.System.ComponentModel.Description("Flag to indicate whether or not to save the pay estreature transaction (TRUE) or post the pay estreature transaction (FALSE).")> _
     Public Overridable Property SavePayEstreatureTransaction() As Boolean
       Get
         Return _SavePayEstreatureTransaction
       End Get
       Set(ByVal Value As Boolean)
         ' True and False are both stored values. The setter attaches no extra meaning to either.
         If _SavePayEstreatureTransaction = Value Then Exit Property
               ValueChanged("SavePayEstreatureTransaction", _SavePayEstreatureTransaction, Value)
                       _SavePayEstreatureTransaction = Value
               If Not _bSuppressDirty Then RaiseEvent SavePayEstreatureTransactionChanged(Me, EventArgs.Empty)
           End Set
       End Property

     ''' <summary>
     ''' Flag indicating whether or not this bond type requires fees to be paid automatically when the bond is released.
     ''' </summary>
     <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not this bond type requires fees to be paid automatically when the bond is released.", MaxLength:=1, DefaultValue:="((1))", NativeType:="bit", OBTS:=False, ColumnName:="RequirePayFeesOnRelease"), _
     Global.System.ComponentModel.Category("Database Fields"), _
     Global.System.ComponentModel.Description("Flag to indicate whether or not this bond type requires fees to be paid automatically when the bond is released.")> _
     Public Overridable Property RequirePayFeesOnRelease() As Boolean
       Get
         Return _RequirePayFeesOnRelease
       End Get
       Set(ByVal Value As Boolean)
         ' The field's in-memory default is False. An item built here holds False until a load or
         ' an assignment changes it.
         If _RequirePayFeesOnRelease = Value Then Exit Property
               ValueChanged("RequirePayFeesOnRelease", _RequirePayFeesOnRelease, Value)
                       _RequirePayFeesOnRelease = Value
               If Not _bSuppressDirty Then RaiseEvent RequirePayFeesOnReleaseChanged(Me, EventArgs.Empty)
           End Set
       End Property

     ''' <summary>
     ''' Flag indicating whether Benchmark should prompt the user to print a receipt when a bond is released.
     ''' </summary>
     <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not Benchmark should prompt the user to print a receipt when a bond is released.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="PropmptForReceiptOnRelease"), _
     Global.System.ComponentModel.Category("Database Fields"), _
     Global.System.ComponentModel.Description("Flag to indicate whether or not Benchmark should prompt the user to print a receipt when a bond is released.")> _
     Public Overridable Property PropmptForReceiptOnRelease() As Boolean
       Get
         Return _PropmptForReceiptOnRelease
       End Get
       Set(ByVal Value As Boolean)
         ' The property, the field, the event, the ValueChanged key and the ColumnName all use the
         ' spelling PropmptForReceiptOnRelease. They must stay identical to keep matching one
         ' another.
         If _PropmptForReceiptOnRelease = Value Then Exit Property
               ValueChanged("PropmptForReceiptOnRelease", _PropmptForReceiptOnRelease, Value)
                       _PropmptForReceiptOnRelease = Value
               If Not _bSuppressDirty Then RaiseEvent PropmptForReceiptOnReleaseChanged(Me, EventArgs.Empty)
           End Set
       End Property

     ''' <summary>
     ''' The date field used as the start date for bond forfeiture realization.
     ''' </summary>
     <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The date field to use as the start date for bond forfeiture realization.", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="RealizationStartDateFieldName"), _
     Global.System.ComponentModel.Category("Database Fields"), _
     Global.System.ComponentModel.Description("The date field to use as the start date for bond forfeiture realization.")> _
     Public Overridable Property RealizationStartDateFieldName() As String
       Get
         Return _RealizationStartDateFieldName
       End Get
       Set(ByVal Value As String)
         ' The stored text is a field name, not a date. This setter checks only its length and
         ' trims it, without checking that such a field exists.
         If (_RealizationStartDateFieldName = Value) Then Exit Property

				' The raw input is measured here: 101 characters are rejected even when only
				' spaces push the length past 100, and exactly 100 are accepted and then trimmed.
				If Value.Length > 100 Then Throw New ElvaRo.MaxLengthExceededException(value, 100, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
	                ValueChanged("RealizationStartDateFieldName", _RealizationStartDateFieldName, Value)
                       _RealizationStartDateFieldName = Value.Trim()
               If Not _bSuppressDirty Then RaiseEvent RealizationStartDateFieldNameChanged(Me, EventArgs.Empty)

       End Set
     End Property

     ''' <summary>
     ''' If 0 (false) then the OriginalCase and OriginalCharge fields on CaseBond screen are hidden.
     ''' </summary>
     <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Enables a thessting of the OriginalCaseNumber and OriginalCharge fields on tblCaseBond entries that inherit from tblBondType.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ShowOriginalCase"), _
     Global.System.ComponentModel.Category("Database Fields"), _
     Global.System.ComponentModel.Description("Enables a thessting of the OriginalCaseNumber and OriginalCharge fields on tblCaseBond entries that inherit from tblBondType.")> _
     Public Overridable Property ShowOriginalCase() As Boolean
       Get
         Return _ShowOriginalCase
       End Get
       Set(ByVal Value As Boolean)
         ' Setter steps as for the other Boolean flags: an equal value exits, and a changed value
         ' is reported, stored, then announced through ShowOriginalCaseChanged.
         If _ShowOriginalCase = Value Then Exit Property
               ValueChanged("ShowOriginalCase", _ShowOriginalCase, Value)
                       _ShowOriginalCase = Value
               If Not _bSuppressDirty Then RaiseEvent ShowOriginalCaseChanged(Me, EventArgs.Empty)
           End Set
       End Property

       ''' <summary>
       ''' The user/party that created this entry.
       ''' </summary>
       <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The user/party id that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
       Global.System.ComponentModel.Category("Database Fields"), _
       Global.System.ComponentModel.Description("The user/party id that created this record")> _
       Public Overridable Property CreateByUserID() As Integer
           Get
               Return _CreateByUserID
           End Get
           Set(ByVal Value As Integer)
               ' The audit user is stored like any other integer column. Nothing in this class
               ' fills it on save or on change.
               If _CreateByUserID = Value Then Exit Property
               ValueChanged("CreateByUserID", _CreateByUserID, Value)
               _CreateByUserID = Value
               If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
           End Set
       End Property

       ''' <summary>
       ''' Date that the bond type was created.
       ''' </summary>
       <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date and Time of Record Creation", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
       Global.System.ComponentModel.Category("Database Fields"), _
       Global.System.ComponentModel.Description("Date and Time of Record Creation")> _
       Public Overridable Property CreateDate() As DateTime
           Get
               Return _CreateDate
           End Get
           Set(ByVal Value As DateTime)
               ' DateTime equality compares ticks. Reassigning the same instant exits, while a
               ' value one tick apart is reported and stored.
               If _CreateDate = Value Then Exit Property
               ValueChanged("CreateDate", _CreateDate, Value)
               _CreateDate = Value
               If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
           End Set
       End Property

       ''' <summary>
       ''' The user/party that last modified this entry.
       ''' </summary>
       <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
       Global.System.ComponentModel.Category("Database Fields"), _
       Global.System.ComponentModel.Description("Party ID that last modified this record.")> _
       Public Overridable Property ModifyByUserID() As Integer
           Get
               Return _ModifyByUserID
           End Get
           Set(ByVal Value As Integer)
               ' The modifying-user field has the same setter steps as CreateByUserID and is not
               ' touched automatically when other properties change.
               If _ModifyByUserID = Value Then Exit Property
               ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
               _ModifyByUserID = Value
               If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
           End Set
       End Property

       ''' <summary>
       ''' The date/time this bond type was last modified.
       ''' </summary>
       <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
       Global.System.ComponentModel.Category("Database Fields"), _
       Global.System.ComponentModel.Description("The last date/time this record was modified.")> _
       Public Overridable Property ModifyDate() As DateTime
           Get
               Return _ModifyDate
           End Get
           Set(ByVal Value As DateTime)
               ' Changing any other property does not update ModifyDate. It changes only through
               ' this setter.
               If _ModifyDate = Value Then Exit Property
               ValueChanged("ModifyDate", _ModifyDate, Value)
               _ModifyDate = Value
               If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
           End Set
       End Property

     ''' <summary>
     ''' Flag to indicate that a court event is required when processing the case bond.
     ''' </summary>
     <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate that a court event is required.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="RequireCourtEvent"), _
     Global.System.ComponentModel.Category("Database Fields"), _
     Global.System.ComponentModel.Description("Flag to indicate that a court event is required.")> _
     Public Overridable Property RequireCourtEvent() As Boolean
       Get
         Return _RequireCourtEvent
       End Get
       Set(ByVal Value As Boolean)
         ' Setter steps as for the other flags. RequireCourtEventChanged fires only on a real
         ' change and only while events are not suppressed.
         If _RequireCourtEvent = Value Then Exit Property
               ValueChanged("RequireCourtEvent", _RequireCourtEvent, Value)
                       _RequireCourtEvent = Value
               If Not _bSuppressDirty Then RaiseEvent RequireCourtEventChanged(Me, EventArgs.Empty)
           End Set
       End Property

     ''' <summary>
     ''' Flag to indicate whether the post date defaults to the issue date.
     ''' </summary>
     <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Default the Post Date to the Issue Date.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="DefaultPostDateToIssueDate"), _
     Global.System.ComponentModel.Category("Database Fields"), _
     Global.System.ComponentModel.Description("Default the Post Date to the Issue Date.")> _
     Public Overridable Property DefaultPostDateToIssueDate() As Boolean
       Get
         Return _DefaultPostDateToIssueDate
       End Get
       Set(ByVal Value As Boolean)
         ' Stored independently of DefaultIssueDate. Both flags may be True at once, and this
         ' class does not relate them.
         If _DefaultPostDateToIssueDate = Value Then Exit Property
               ValueChanged("DefaultPostDateToIssueDate", _DefaultPostDateToIssueDate, Value)
                       _DefaultPostDateToIssueDate = Value
               If Not _bSuppressDirty Then RaiseEvent DefaultPostDateToIssueDateChanged(Me, EventArgs.Empty)
           End Set
       End Property

     ''' <summary>
     ''' Flag to indicate whether the issue date defaults to today.
     ''' </summary>
     <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Default the Issue Date to today's date.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="DefaultIssueDate"), _
     Global.System.ComponentModel.Category("Database Fields"), _
     Global.System.ComponentModel.Description("Default the Issue Date to today's date.")> _
     Public Overridable Property DefaultIssueDate() As Boolean
       Get
         Return _DefaultIssueDate
       End Get
       Set(ByVal Value As Boolean)
         ' Only the flag is stored here. No date value is computed or assigned in this class when
         ' it changes.
         If _DefaultIssueDate = Value Then Exit Property
               ValueChanged("DefaultIssueDate", _DefaultIssueDate, Value)
                       _DefaultIssueDate = Value
               If Not _bSuppressDirty Then RaiseEvent DefaultIssueDateChanged(Me, EventArgs.Empty)
           End Set
       End Property

     ''' <summary>
     ''' Flag to indicate whether or not the depositor party is required.
     ''' </summary>
     <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Is the depositor party required.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="RequireDepositorParty"), _
     Global.System.ComponentModel.Category("Database Fields"), _
     Global.System.ComponentModel.Description("Is the depositor party required.")> _
     Public Overridable Property RequireDepositorParty() As Boolean
       Get
         Return _RequireDepositorParty
       End Get
       Set(ByVal Value As Boolean)
         ' Separate from RequireDepositorInfoToPost and RequireDepositorInfoToRelease. Setting one
         ' of these flags leaves the others as they were.
         If _RequireDepositorParty = Value Then Exit Property
               ValueChanged("RequireDepositorParty", _RequireDepositorParty, Value)
                       _RequireDepositorParty = Value
               If Not _bSuppressDirty Then RaiseEvent RequireDepositorPartyChanged(Me, EventArgs.Empty)
           End Set
       End Property

     ''' <summary>
     ''' Flag to indicate whether or not the defendant party is required.
     ''' </summary>
     <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not the defendant party is required.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="RequireDefendantParty"), _
     Global.System.ComponentModel.Category("Database Fields"), _
     Global.System.ComponentModel.Description("Flag to indicate whether or not the defendant party is required.")> _
     Public Overridable Property RequireDefendantParty() As Boolean
       Get
         Return _RequireDefendantParty
       End Get
       Set(ByVal Value As Boolean)
         ' Separate from the defendant info flags. Each of them has its own field, ValueChanged
         ' key and event.
         If _RequireDefendantParty = Value Then Exit Property
               ValueChanged("RequireDefendantParty", _RequireDefendantParty, Value)
                       _RequireDefendantParty = Value
               If Not _bSuppressDirty Then RaiseEvent RequireDefendantPartyChanged(Me, EventArgs.Empty)
           End Set
       End Property

     ''' <summary>
     ''' Indicates if the user should be warned if the booking number entered does not match to an existing case.  If True, then the user will be notified if the booking number entered does not match to an existing case.  If False, then the user will not be notified when the booking number entered does not match to an existing case.  Note:  This will not prevent the user from being able to complete processing the bond.
     ''' </summary>
     <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the user should be warned if the booking number entered does not match to an existing case.  If True, then the user will be notified if the booking number entered does not match to an existing case.  If False, then the user will not be notified when the booking number entered does not match to an existing case.  Note:  This will not prevent the user from being able to complete processing the bond.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="WarnIfBookingNumberNotFound"), _
     Global.System.ComponentModel.Category("Database Fields"), _
     Global.System.ComponentModel.Description("Indicates if the user should be warned if the booking number entered does not match to an existing case.  If True, then the user will be notified if the booking number entered does not match to an existing case.  If False, then the user will not be notified when the booking number entered does not match to an existing case.  Note:  This will not prevent the user from being able to complete processing the bond.")> _
     Public Overridable Property WarnIfBookingNumberNotFound() As Boolean
       Get
         Return _WarnIfBookingNumberNotFound
       End Get
       Set(ByVal Value As Boolean)
         ' The flag is stored and reported like the others. This class does not look up booking
         ' numbers.
         If _WarnIfBookingNumberNotFound = Value Then Exit Property
               ValueChanged("WarnIfBookingNumberNotFound", _WarnIfBookingNumberNotFound, Value)
                       _WarnIfBookingNumberNotFound = Value
               If Not _bSuppressDirty Then RaiseEvent WarnIfBookingNumberNotFoundChanged(Me, EventArgs.Empty)
           End Set
       End Property

     ''' <summary>
     ''' True or False indicating whether the Insurance Company is required in order to post a bond.
     ''' </summary>
     <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if the Insurance Company is required in order to post a bond.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="RequireInsuranceInfoToPost"), _
     Global.System.ComponentModel.Category("Database Fields"), _
     Global.System.ComponentModel.Description("Indicates if the Insurance Company is required in order to post a bond.")> _
     Public Overridable Property RequireInsuranceInfoToPost() As Boolean
       Get
         Return _RequireInsuranceInfoToPost
       End Get
       Set(ByVal Value As Boolean)
         ' Setter steps as for the other Boolean flags. Setting False on a fresh item exits at
         ' this check.
         If _RequireInsuranceInfoToPost = Value Then Exit Property
               ValueChanged("RequireInsuranceInfoToPost", _RequireInsuranceInfoToPost, Value)
                       _RequireInsuranceInfoToPost = Value
               If Not _bSuppressDirty Then RaiseEvent RequireInsuranceInfoToPostChanged(Me, EventArgs.Empty)
           End Set
       End Property

     ''' <summary>
     ''' Links table to the master court id in tblCourt.
     ''' </summary>
     <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="ID from tblCourt to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtID"), _
     Global.System.ComponentModel.Category("Database Fields"), _
     Global.System.ComponentModel.Description("ID from tblCourt to which this record is related.")> _
     Public Overridable Property CourtID() As Integer
       Get
         Return _CourtID
       End Get
       Set(ByVal Value As Integer)
         ' Unlike BondTypeID, changing CourtID leaves the cached child collections in place,
         ' because they are queried by BondTypeID alone.
         If _CourtID = Value Then Exit Property
               ValueChanged("CourtID", _CourtID, Value)
                       _CourtID = Value
               If Not _bSuppressDirty Then RaiseEvent CourtIDChanged(Me, EventArgs.Empty)
           End Set
       End Property


#End Region

#Region " ForeignKey Child Object Access "

    ''' <summary>
    ''' Nothing means not yet loaded, or cleared by the BondTypeID setter or Dispose. The property
    ''' below fills it on the next read.
    ''' </summary>
    Protected _FKT_BondTypeBondStatuses As cBondTypeBondStatuses
    ''' <summary>
    ''' The ForeignKeyTable attribute names the child table and the key column on each side. The
    ''' loader below writes its own WHERE clause on BondTypeID rather than reading it from the
    ''' attribute.
    ''' </summary>
    <ForeignKeyTable("tblBondTypeBondStatus", "BondTypeID", "tblBondType", "BondTypeID", CascadeSave:=True), _
       Global.System.ComponentModel.Description("Returns a Collection of rows from dbo.tblBondType (Holds list of Bond Types and information about the bondtypes.) based on values of BondTypeID "), _
        Global.System.ComponentModel.Category("ForeignKeyChildProperty")> _
     Public Overridable ReadOnly Property BondTypeBondStatuses() As cBondTypeBondStatuses
       Get
         ' The collection is rebuilt only while the cache is Nothing. Repeated reads return the
         ' same object, including any unsaved edits made to it.
         If _FKT_BondTypeBondStatuses Is Nothing Then
           ' The collection is created with _DB_ and the _GlobalClass field, not the GlobalClass
           ' property, so it receives Nothing for globals whenever this item relies on
           ' GlobalsShared.
           _FKT_BondTypeBondStatuses = New cBondTypeBondStatuses(_DB_, _GlobalClass)
           ' An item whose ID is 0 or negative, such as one built but not yet assigned a key, gets
           ' an empty collection without any query. It is still parented and cached below.
           If (Me.ID > 0) Then
             ' The column list and table name come from the child collection itself, and only the
             ' key value travels as a parameter. WITH (NOLOCK) reads without taking shared locks,
             ' so rows from uncommitted transactions may be returned.
             Dim sSql As String = "SELECT " & _FKT_BondTypeBondStatuses.GetCSVListofDBFields & " FROM " & _FKT_BondTypeBondStatuses.GetTableName & " WITH (NOLOCK) WHERE BondTypeID = @BondTypeID"
             Using dbCmd As DbCommand = _DB.GetCommand(sSql)
               ' Me.BondTypeID and Me.ID read the same field, so the value bound here is the one
               ' that just passed the ID > 0 test.
               dbCmd.Parameters.Add(_DB.Param("@BondTypeID", Me.BondTypeID))
               Try
                 ' Load receives the command while the Using block still holds it open. The
                 ' collection is filled before the command is disposed.
                 _FKT_BondTypeBondStatuses.Load(dbCmd)
               Catch
                 ' If Load throws, the partly filled collection is dropped so the next read starts
                 ' over. Throw then rethrows the original exception with its stack trace.
                 _FKT_BondTypeBondStatuses = Nothing
                 Throw
               End Try
               ' The command is disposed when this block ends, even if Load throws.
             End Using
           End If
           ' The parent links and InitChildClass are applied to both loaded and empty collections,
           ' and only after a successful load. A failed load therefore leaves nothing cached.
           _FKT_BondTypeBondStatuses.ParentItem = Me
           ' CType to cBondType throws InvalidCastException when this object is not a cBondType.
           _FKT_BondTypeBondStatuses.ParentBondType = CType(Me, cBondType)
           ' InitChildClass runs last, once both parent links are in place.
           Me.InitChildClass(_FKT_BondTypeBondStatuses)
         End If
         ' Returns the cached collection. Callers share this one instance until BondTypeID changes
         ' through its setter or Dispose clears it.
         Return _FKT_BondTypeBondStatuses

       End Get
     End Property

    Protected _FKT_BondTypeFees As cBondTypeFees
    <ForeignKeyTable("tblBondTypeFee", "BondTypeID", "tblBondType", "BondTypeID", CascadeSave:=True), _
       Global.System.ComponentModel.Description("Returns a Collection of rows from dbo.tblBondType (Holds list of Bond Types and information about the bondtypes.) based on values of BondTypeID "), _
        Global.System.ComponentModel.Category("ForeignKeyChildProperty")> _
     Public Overridable ReadOnly Property BondTypeFees() As cBondTypeFees
       Get
         ' Same lazy-load steps as BondTypeBondStatuses, against the fee collection's own table.
         ' The three child caches are independent, so reading fees never loads statuses or
         ' schedules.
         If _FKT_BondTypeFees Is Nothing Then
           _FKT_BondTypeFees = New cBondTypeFees(_DB_, _GlobalClass)
           ' With no positive key the fee collection stays empty. Rows added to it then are held
           ' only in memory by this cached instance.
           If (Me.ID > 0) Then
             Dim sSql As String = "SELECT " & _FKT_BondTypeFees.GetCSVListofDBFields & " FROM " & _FKT_BondTypeFees.GetTableName & " WITH (NOLOCK) WHERE BondTypeID = @BondTypeID"
             Using dbCmd As DbCommand = _DB.GetCommand(sSql)
               dbCmd.Parameters.Add(_DB.Param("@BondTypeID", Me.BondTypeID))
               Try
                 ' A failure here leaves the statuses and schedules caches as they were. Only the
                 ' fee cache is reset below.
                 _FKT_BondTypeFees.Load(dbCmd)
               Catch
                 _FKT_BondTypeFees = Nothing
                 Throw
               End Try
             End Using
           End If
           ' The parent links make the fee collection point back at this item, whichever path
           ' above produced it.
           _FKT_BondTypeFees.ParentItem = Me
           _FKT_BondTypeFees.ParentBondType = CType(Me, cBondType)
           Me.InitChildClass(_FKT_BondTypeFees)
         End If
         Return _FKT_BondTypeFees

       End Get
     End Property

    ''' <summary>
    ''' Cached forfeiture schedule collection. Like the other two child caches, it is also
    ''' cleared whenever BondTypeID changes through its setter.
    ''' </summary>
    Protected _FKT_BondTypeForfeitureRealizationSchedules As cBondTypeForfeitureRealizationSchedules
    <ForeignKeyTable("tblBondTypeForfeitureRealizationSchedule", "BondTypeID", "tblBondType", "BondTypeID", CascadeSave:=True), _
       Global.System.ComponentModel.Description("Returns a Collection of rows from dbo.tblBondType (Holds list of Bond Types and information about the bondtypes.) based on values of BondTypeID "), _
        Global.System.ComponentModel.Category("ForeignKeyChildProperty")> _
     Public Overridable ReadOnly Property BondTypeForfeitureRealizationSchedules() As cBondTypeForfeitureRealizationSchedules
       Get
         ' Same lazy-load steps as the other two child properties, for the forfeiture realization
         ' schedules. This cache is the first one the BondTypeID setter clears.
         If _FKT_BondTypeForfeitureRealizationSchedules Is Nothing Then
           _FKT_BondTypeForfeitureRealizationSchedules = New cBondTypeForfeitureRealizationSchedules(_DB_, _GlobalClass)
           ' A new item, for example one whose ID is still 0, gets an empty schedule collection
           ' with no query.
           If (Me.ID > 0) Then
             Dim sSql As String = "SELECT " & _FKT_BondTypeForfeitureRealizationSchedules.GetCSVListofDBFields & " FROM " & _FKT_BondTypeForfeitureRealizationSchedules.GetTableName & " WITH (NOLOCK) WHERE BondTypeID = @BondTypeID"
             Using dbCmd As DbCommand = _DB.GetCommand(sSql)
               dbCmd.Parameters.Add(_DB.Param("@BondTypeID", Me.BondTypeID))
               Try
                 ' Load runs against the schedule table named by the collection, using the same
                 ' @BondTypeID parameter as the other loaders.
                 _FKT_BondTypeForfeitureRealizationSchedules.Load(dbCmd)
               Catch
                 ' Resetting to Nothing before rethrowing keeps the cache from holding a
                 ' half-loaded schedule list.
                 _FKT_BondTypeForfeitureRealizationSchedules = Nothing
                 Throw
               End Try
             End Using
           End If
           ' Parenting happens only after the optional load succeeds, so an exception from Load
           ' leaves the cache empty rather than unparented.
           _FKT_BondTypeForfeitureRealizationSchedules.ParentItem = Me
           _FKT_BondTypeForfeitureRealizationSchedules.ParentBondType = CType(Me, cBondType)
           Me.InitChildClass(_FKT_BondTypeForfeitureRealizationSchedules)
         End If
         ' Hands back the cached instance, so two reads in a row return the same collection
         ' without running a second query.
         Return _FKT_BondTypeForfeitureRealizationSchedules

       End Get
     End Property


#End Region

#Region "IDisposable Support"
       ''' <summary>
       ''' Standard Dispose method
       ''' </summary>
       ''' <param name="disposing">Whether or not we are actually disposing</param>
       ''' <remarks>In addition to the Base Class free up the foreign key objects.</remarks>
       Protected Overrides Sub Dispose(ByVal disposing As Boolean)
           ' Base disposal runs first, and this override then drops its own references. It calls
           ' no Dispose on the cached collections themselves.
           MyBase.Dispose(disposing)
         ' be sure and clean up ForeignKey Objects generated in this Class
         _FKT_BondTypeForfeitureRealizationSchedules = Nothing
         ' With these fields back to Nothing, a later read of a child property would run its
         ' loader again.
         _FKT_BondTypeBondStatuses = Nothing
         _FKT_BondTypeFees = Nothing
         ' After this _GlobalClass is Nothing, so GlobalClass falls back to GlobalsShared for the
         ' rest of the object's life.
         _GlobalClass = Nothing
       End Sub
#End Region

   End Class
