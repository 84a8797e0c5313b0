Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting.FENRIZABaseClassDB
Imports ElvaRo

''' <summary>
''' Holds one tblEfile row as a MustInherit item on FENRIZABaseClassItem, with one field and one
''' overridable property for each column. Each setter follows the same path: it exits when the value
''' is unchanged, rejects strings that are too long, passes the old and new value to ValueChanged,
''' stores the value (strings trimmed) and raises that field's event unless _bSuppressDirty is set.
''' Four child collections, for the document, parcel, party and re-recording tables, are created and
''' loaded on first read with a query keyed on EfileID. Each is linked back to this item and cached.
''' The EfileID setter and Dispose clear all four caches; a failed load clears only its own.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblEfile", "Stores Efile information linked to case", FENRIZATableInfo.eClassType.File, FENRIZATableInfo.eCollectionOrItem.IsItem, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cEfile", CollectionClassName:="cEfiles", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<ComponentModel.Category("Foreign Parents")> _
<ComponentModel.Description("Stores Efile information linked to case - Individual Row Class for the tblEfile Table")> _
Public MustInherit Class cBaseEfile
   Inherits FENRIZABaseClassItem

#Region "Local Variables"

   ''' <summary>
   ''' Stays Nothing unless the constructor got a globals object other than GlobalsShared. The child
   ''' collection loaders pass this field as it stands, not the GlobalClass property, and Dispose
   ''' sets it back to Nothing.
   ''' </summary>
   Protected _GlobalClass As cGlobal = Nothing

   ''' <summary>
   ''' _EfileID backs both ID and EfileID. Only the EfileID setter clears the child collection
   ''' caches and records the change.
   ''' </summary>
   Protected _EfileID As Integer = 0
   ''' <summary>
   ''' These integer ids start at 0, and the setters treat 0 as an ordinary value. Assigning 0 to a
   ''' fresh item exits at the equality check, so nothing is recorded and no event fires.
   ''' </summary>
   Protected _CourtTypeId As Integer = 0
   Protected _CaseTypeId As Integer = 0
   Protected _FilingPartyId As Integer = 0
   ''' <summary>
   ''' Starts empty. The column attribute on EfileType lists a database default, but nothing in this
   ''' class copies that default into the field.
   ''' </summary>
   Protected _EfileType As String = String.Empty
   ''' <summary>
   ''' Date fields start as Nothing, which is Date.MinValue, until a value is loaded or assigned.
   ''' </summary>
   Protected _SubmissionDate As Date = Nothing
   ''' <summary>
   ''' AcceptedDate and RejectedDate are separate fields with separate setters. Nothing here clears
   ''' one when the other is set, so both can hold a date at the same time.
   ''' </summary>
   Protected _AcceptedDate As Date = Nothing
   Protected _RejectedDate As Date = Nothing
   ''' <summary>
   ''' Has no length limit. Its setter trims the value but never checks its length.
   ''' </summary>
   Protected _RejectedReason As String = String.Empty
   Protected _ReviewedByUserID As Integer = 0
   Protected _FilerNotifiedDate As Date = Nothing
   ''' <summary>
   ''' Boolean fields start False. Assigning False to a fresh item counts as no change.
   ''' </summary>
   Protected _PaymentWaiverRequested As Boolean = False
   Protected _PaymentType As String = String.Empty
   ''' <summary>
   ''' The card number, expiry and CVV are held as plain text. Their setters check only length and
   ''' trim the ends. The expiry is a string, not a Date, so nothing here parses or checks its
   ''' format.
   ''' </summary>
   Protected _CreditCardNumber As String = String.Empty
   Protected _CreditCardExpirationDate As String = String.Empty
   Protected _CVV As String = String.Empty
   ''' <summary>
   ''' 0 until a value is assigned or loaded. The setter accepts a change back to 0 like any other
   ''' number.
   ''' </summary>
   Protected _CaseID As Integer = 0
   Protected _CrossRefNumber As String = String.Empty
   Protected _CaseNumber As String = String.Empty
   ''' <summary>
   ''' _ReceivedXML and _SentXML are unbounded strings. Their setters trim the ends but neither
   ''' parse the XML nor check its length.
   ''' </summary>
   Protected _ReceivedXML As String = String.Empty
   Protected _SentXML As String = String.Empty
   Protected _SentBackDate As Date = Nothing
   ''' <summary>
   ''' The response code and response error are unbounded strings and are compared as text in their
   ''' setters.
   ''' </summary>
   Protected _SentBackResponseCode As String = String.Empty
   Protected _SentBackResponseError As String = String.Empty
   ''' <summary>
   ''' Nothing for a Decimal is zero, so an amount that was never set reads the same as an amount of
   ''' 0.
   ''' </summary>
   Protected _FeeAmount As Decimal = Nothing
   ''' <summary>
   ''' _FeeAmount and _PayAmount are set independently. Nothing in this class compares the paid
   ''' amount with the fee.
   ''' </summary>
   Protected _PayAmount As Decimal = Nothing
   Protected _PayAuthNumber As String = String.Empty
   ''' <summary>
   ''' The create and modify audit fields have ordinary setters. Nothing in this class stamps them
   ''' when other fields change, so they hold only what is loaded or assigned.
   ''' </summary>
   Protected _CreateByUserID As Integer = 0
   Protected _CreateDate As Date = Nothing
   Protected _ModifyByUserID As Integer = 0
   Protected _ModifyDate As Date = Nothing
   ''' <summary>
   ''' Kept apart from _SubmissionDate. Each has its own setter, and setting one leaves the other as
   ''' it was.
   ''' </summary>
   Protected _FACCSubmissionDate As Date = Nothing
   Protected _ExceptionMessage As String = String.Empty
   ''' <summary>
   ''' The payer fields have different limits: the name is unbounded, the two address lines allow
   ''' 255 characters, and state, city and zip allow 50.
   ''' </summary>
   Protected _PayerName As String = String.Empty
   Protected _PayerAddress1 As String = String.Empty
   Protected _PayerAddress2 As String = String.Empty
   Protected _PayerState As String = String.Empty
   Protected _PayerCity As String = String.Empty
   Protected _PayerZip As String = String.Empty
   Protected _EmergencyFiling As Boolean = False
   Protected _EmailAddress As String = String.Empty
   Protected _PendingPayment As Boolean = False
   ''' <summary>
   ''' One string of up to 255 characters. Any list format inside it is left to callers; nothing
   ''' here splits or parses it.
   ''' </summary>
   Protected _RelatedCases As String = String.Empty
   ''' <summary>
   ''' The document receipt number and message id each allow 255 characters and are stored trimmed.
   ''' </summary>
   Protected _DocumentReceiptNumber As String = String.Empty
   Protected _DocumentMessageID As String = String.Empty

#End Region

   Public ReadOnly Property GlobalClass() As cGlobal
      Get
         ' A per-instance globals object wins; without one, the shared globals are returned. So
         ' this property never returns Nothing because of an unset field.
         If Not _GlobalClass Is Nothing Then
            Return _GlobalClass
         Else
            Return GlobalsShared
         End If
      End Get
   End Property

#Region "Constructors"

   ''' <summary>
   ''' Binds the item to a database and a globals object. Passing the shared database and the shared
   ''' globals, or Nothing for either, leaves both per-instance choices at what the base class and
   ''' the GlobalClass fallback provide.
   ''' </summary>
   Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)

      ' The base constructor receives pDB as given, even Nothing or DataBaseShared. The check
      ' below only decides whether _DB_ is overwritten afterwards.
      MyBase.New(pDB)

      ' The shared globals are not stored in the field. GlobalClass falls back to GlobalsShared
      ' whenever _GlobalClass is Nothing, so passing GlobalsShared or Nothing gives the same
      ' result.
      If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then _GlobalClass = pGlobal
      ' _DB_ is only replaced when a database other than DataBaseShared is given. Otherwise the
      ' value left by MyBase.New stays.
      If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB

      ' Both constructors end with Init, so the child-table flag is set however the item is
      ' created.
      Init()

   End Sub

   ''' <summary>
   ''' With no arguments, _GlobalClass stays Nothing, so GlobalClass returns GlobalsShared, and _DB_
   ''' keeps whatever the base parameterless constructor leaves.
   ''' </summary>
   Sub New()

      MyBase.New()

      ' Init runs here as well, so an item made without arguments is also flagged as having child
      ' tables.
      Init()

   End Sub

   ''' <summary>
   ''' The base Init runs first. This class then marks the item as having child tables; the four
   ''' ForeignKeyTable collections below are those children.
   ''' </summary>
   Public Overrides Sub Init()
      ' The base Init runs before the flag is set, so whatever the base assigns to _HasChildTable,
      ' this class's True is the value that remains.
      MyBase.Init()
      MyBase._HasChildTable = True
   End Sub

#End Region

#Region "Class Properties"

   ''' <summary>
   ''' Adds no lookup of its own. It returns ParentCollection from the base class as a cEfiles, and
   ''' the attributes hide it from data binding and property browsing.
   ''' </summary>
   <ComponentModel.Bindable(False), ComponentModel.ListBindable(False), ComponentModel.Browsable(False)> _
   <ComponentModel.Description("Parent Type Collection, if Available")> _
   Public Overridable ReadOnly Property ParentEfiles() As cEfiles
      Get
         Return ParentCollection
      End Get
   End Property

   ''' <summary>
   ''' This writes the key field directly. Unlike the EfileID setter, it records no change, raises
   ''' no event and leaves any loaded child collections in place.
   ''' </summary>
   Public Overrides Property ID() As Integer
      Get
         ' ID and EfileID read the same field, so they always return the same number.
         Return _EfileID
      End Get
      Set(ByVal Value As Integer)
         ' For example, with EfileDocuments already loaded for key 5, setting ID to 9 and then
         ' reading EfileDocuments still returns the rows loaded for 5. Setting EfileID to 9
         ' instead drops the cache, and the next read queries with 9.
         _EfileID = Value
      End Set
   End Property

   ''' <summary>
   ''' Each field has its own EventHandler event, sent with EventArgs.Empty. It is raised after the
   ''' new value is stored, so a handler that reads the property sees the new value. It is not
   ''' raised when the value is equal, when a length check throws, or when _bSuppressDirty is set.
   ''' </summary>
   <ComponentModel.Description("Event fired when the value in the ""EfileID"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event EfileIDChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""CourtTypeId"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event CourtTypeIdChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""CaseTypeId"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event CaseTypeIdChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""FilingPartyId"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event FilingPartyIdChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""EfileType"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event EfileTypeChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""SubmissionDate"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event SubmissionDateChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""AcceptedDate"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event AcceptedDateChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""RejectedDate"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event RejectedDateChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""RejectedReason"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event RejectedReasonChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""ReviewedByUserID"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event ReviewedByUserIDChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""FilerNotifiedDate"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event FilerNotifiedDateChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""PaymentWaiverRequested"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event PaymentWaiverRequestedChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""PaymentType"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event PaymentTypeChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""CreditCardNumber"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event CreditCardNumberChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""CreditCardExpirationDate"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event CreditCardExpirationDateChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""CVV"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event CVVChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""CaseID"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event CaseIDChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""CrossRefNumber"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event CrossRefNumberChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""CaseNumber"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event CaseNumberChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""ReceivedXML"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event ReceivedXMLChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""SentXML"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event SentXMLChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""SentBackDate"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event SentBackDateChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""SentBackResponseCode"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event SentBackResponseCodeChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""SentBackResponseError"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event SentBackResponseErrorChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""FeeAmount"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event FeeAmountChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""PayAmount"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event PayAmountChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""PayAuthNumber"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event PayAuthNumberChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event CreateByUserIDChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event CreateDateChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event ModifyByUserIDChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event ModifyDateChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""FACCSubmissionDate"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event FACCSubmissionDateChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""ExceptionMessage"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event ExceptionMessageChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""PayerName"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event PayerNameChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""PayerAddress1"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event PayerAddress1Changed As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""PayerAddress2"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event PayerAddress2Changed As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""PayerState"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event PayerStateChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""PayerCity"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event PayerCityChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""PayerZip"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event PayerZipChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""EmergencyFiling"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event EmergencyFilingChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""EmailAddress"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event EmailAddressChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""PendingPayment"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event PendingPaymentChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""RelatedCases"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event RelatedCasesChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""DocumentReceiptNumber"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event DocumentReceiptNumberChanged As EventHandler

   <ComponentModel.Description("Event fired when the value in the ""DocumentMessageID"" property changes.") _
    , ComponentModel.Category("Field Change Events")> _
Public Event DocumentMessageIDChanged As EventHandler


   ''' <summary>
   ''' The only column marked PrimaryKey. All four child loaders filter on its value, and its setter
   ''' is the only one that touches the child collection caches.
   ''' </summary>
   <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key for Efile", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EfileID")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("Primary Key for Efile")> _
   Public Overridable Property EfileID() As Integer
      Get
         Return _EfileID
      End Get
      Set(ByVal Value As Integer)
         ' Assigning the current key again leaves here, so the child collection caches are kept
         ' and no change is recorded.
         If _EfileID = Value Then Exit Property
         ' The cached child collections are dropped before the key changes. The next read of
         ' each then queries with the new key instead of returning rows loaded
         ' under the old one.
         _FKT_EfileDocuments = Nothing
         _FKT_EFileParcels = Nothing
         _FKT_EfilePartys = Nothing
         _FKT_EFileReRecordings = Nothing
         ' ValueChanged is called while the field still holds the old value, and it runs even when
         ' _bSuppressDirty is set. Only the event below is suppressed.
         ValueChanged("EfileID", _EfileID, Value)
         _EfileID = Value

         ' _bSuppressDirty only silences the change event. The base class has already been told of
         ' the change through ValueChanged.
         If Not _bSuppressDirty Then RaiseEvent EfileIDChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID of the Court Type the eFile Case is for.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeId")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("ID of the Court Type the eFile Case is for.")> _
   Public Overridable Property CourtTypeId() As Integer
      Get
         Return _CourtTypeId
      End Get
      Set(ByVal Value As Integer)
         ' Equal values leave before ValueChanged. Assigning the ids already held, for example
         ' when a row is applied again, records nothing.
         If _CourtTypeId = Value Then Exit Property

         ' The old value is passed while the field still holds it, because the field is assigned
         ' on the next line. Swapping the two lines would report the new value as both old and
         ' new.
         ValueChanged("CourtTypeId", _CourtTypeId, Value)
         _CourtTypeId = Value

         If Not _bSuppressDirty Then RaiseEvent CourtTypeIdChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID of the Case Type the eFile Case is for.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseTypeId")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("ID of the Case Type the eFile Case is for.")> _
   Public Overridable Property CaseTypeId() As Integer
      Get
         Return _CaseTypeId
      End Get
      Set(ByVal Value As Integer)
         If _CaseTypeId = Value Then Exit Property

         ValueChanged("CaseTypeId", _CaseTypeId, Value)
         _CaseTypeId = Value

         If Not _bSuppressDirty Then RaiseEvent CaseTypeIdChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID of the user submitting", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="FilingPartyId")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("Party ID of the user submitting")> _
   Public Overridable Property FilingPartyId() As Integer
      Get
         Return _FilingPartyId
      End Get
      Set(ByVal Value As Integer)
         ' There is no range check. 0 and negative ids are stored and reported like any other
         ' number.
         If _FilingPartyId = Value Then Exit Property

         ValueChanged("FilingPartyId", _FilingPartyId, Value)
         _FilingPartyId = Value

         If Not _bSuppressDirty Then RaiseEvent FilingPartyIdChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Type of e-Filing : New or Existing", MaxLength:=50, DefaultValue:="('New')", NativeType:="varchar", OBTS:=False, ColumnName:="EfileType")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("Type of e-Filing : New or Existing")> _
   Public Overridable Property EfileType() As String
      Get
         Return _EfileType
      End Get
      Set(ByVal Value As String)
         ' Nothing compares equal to an empty string here, so assigning Nothing to a field that is
         ' already empty exits at this check. Assigning Nothing to a non-empty field passes the
         ' check and then throws on Value.Length, so callers clear a field with String.Empty, not
         ' Nothing. The same holds for every bounded string setter below.
         If _EfileType = Value Then Exit Property
         ' The length is checked before trimming, so surrounding spaces count toward the limit. A
         ' value of 48 characters plus three trailing spaces is 51 long and throws, even though
         ' only 48 characters would be stored. Every bounded string setter checks in this order.
         If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
         ' ValueChanged gets the untrimmed value while the field keeps the trimmed one. The early
         ' exit above also compares the untrimmed value with the trimmed field. So assigning "New
         ' " when "New" is stored records a change and raises the event, yet the getter still
         ' returns "New".
         ValueChanged("EfileType", _EfileType, Value)
         _EfileType = Value.Trim()

         ' Raised only after the trimmed value is stored, so a handler reading EfileType sees the
         ' trimmed text.
         If Not _bSuppressDirty Then RaiseEvent EfileTypeChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="For FACC submission, the datetime the county clerk accepted the submission on the FACC website (sent in xml).  For BM web submission, the date the user clicked the submit button (same as FACC submission date).", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="SubmissionDate")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("For FACC submission, the datetime the county clerk accepted the submission on the FACC website (sent in xml).  For BM web submission, the date the user clicked the submit button (same as FACC submission date).")> _
   Public Overridable Property SubmissionDate() As Date
      Get
         Return _SubmissionDate
      End Get
      Set(ByVal Value As Date)
         ' Nothing for a Date is Date.MinValue. An unset date and an explicit Date.MinValue are
         ' the same value, so assigning one over the other counts as no change.
         If _SubmissionDate = Value Then Exit Property

         ValueChanged("SubmissionDate", _SubmissionDate, Value)
         ' The full value, time of day included, is stored as given. The same day at two different
         ' times counts as a change and is recorded.
         _SubmissionDate = Value

         If Not _bSuppressDirty Then RaiseEvent SubmissionDateChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The datetime the submission was accepted in BM regardless of the source of the submission.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="AcceptedDate")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("The datetime the submission was accepted in BM regardless of the source of the submission.")> _
   Public Overridable Property AcceptedDate() As Date
      Get
         Return _AcceptedDate
      End Get
      Set(ByVal Value As Date)
         ' Assigning Nothing stores Date.MinValue, the same value a fresh item starts with. This
         ' is how the date is cleared back to its unset state.
         If _AcceptedDate = Value Then Exit Property

         ValueChanged("AcceptedDate", _AcceptedDate, Value)
         _AcceptedDate = Value

         If Not _bSuppressDirty Then RaiseEvent AcceptedDateChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date the eFile was rejected", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="RejectedDate")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("Date the eFile was rejected")> _
   Public Overridable Property RejectedDate() As Date
      Get
         Return _RejectedDate
      End Get
      Set(ByVal Value As Date)
         ' Nothing here checks this date against AcceptedDate or SubmissionDate. Any order of
         ' dates is accepted.
         If _RejectedDate = Value Then Exit Property

         ValueChanged("RejectedDate", _RejectedDate, Value)
         _RejectedDate = Value

         If Not _bSuppressDirty Then RaiseEvent RejectedDateChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Reason the eFile submission was rejected", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="RejectedReason")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("Reason the eFile submission was rejected")> _
   Public Overridable Property RejectedReason() As String
      Get
         Return _RejectedReason
      End Get
      Set(ByVal Value As String)
         If _RejectedReason = Value Then Exit Property

         ' This setter has no length check to stop Nothing early. With Nothing and a non-empty
         ' field, ValueChanged is called first, then Value.Trim throws, and the field keeps its
         ' old value. The other unbounded string setters behave the same way.
         ValueChanged("RejectedReason", _RejectedReason, Value)
         ' The column has no length limit (MaxLength -1), so this setter has no length check. The
         ' value is only trimmed.
         _RejectedReason = Value.Trim()

         If Not _bSuppressDirty Then RaiseEvent RejectedReasonChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID of the user that processed the submission", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ReviewedByUserID")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("Party ID of the user that processed the submission")> _
   Public Overridable Property ReviewedByUserID() As Integer
      Get
         Return _ReviewedByUserID
      End Get
      Set(ByVal Value As Integer)
         ' A plain integer. Nothing here checks that it matches any user or party.
         If _ReviewedByUserID = Value Then Exit Property

         ValueChanged("ReviewedByUserID", _ReviewedByUserID, Value)
         _ReviewedByUserID = Value

         If Not _bSuppressDirty Then RaiseEvent ReviewedByUserIDChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date stamp the filer was notified.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="FilerNotifiedDate")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("Date stamp the filer was notified.")> _
   Public Overridable Property FilerNotifiedDate() As Date
      Get
         Return _FilerNotifiedDate
      End Get
      Set(ByVal Value As Date)
         If _FilerNotifiedDate = Value Then Exit Property

         ValueChanged("FilerNotifiedDate", _FilerNotifiedDate, Value)
         _FilerNotifiedDate = Value

         If Not _bSuppressDirty Then RaiseEvent FilerNotifiedDateChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Filer has/has not requested a payment waiver", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="PaymentWaiverRequested")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("Filer has/has not requested a payment waiver")> _
   Public Overridable Property PaymentWaiverRequested() As Boolean
      Get
         Return _PaymentWaiverRequested
      End Get
      Set(ByVal Value As Boolean)
         ' Set independently of PaymentType. Requesting a waiver does not change the payment type,
         ' and the reverse is also true.
         If _PaymentWaiverRequested = Value Then Exit Property

         ValueChanged("PaymentWaiverRequested", _PaymentWaiverRequested, Value)
         _PaymentWaiverRequested = Value

         If Not _bSuppressDirty Then RaiseEvent PaymentWaiverRequestedChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Payment Type - Credit Card, Escrow, Payment Waiver", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PaymentType")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("Payment Type - Credit Card, Escrow, Payment Waiver")> _
   Public Overridable Property PaymentType() As String
      Get
         Return _PaymentType
      End Get
      Set(ByVal Value As String)
         If _PaymentType = Value Then Exit Property
         ' 50 characters pass and 51 throw. The throw comes before ValueChanged, so the field is
         ' unchanged and nothing is recorded for the rejected value.
         If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
         ValueChanged("PaymentType", _PaymentType, Value)
         ' Stored trimmed, so a lookup against the stored type sees no surrounding spaces even
         ' when the caller passed some.
         _PaymentType = Value.Trim()

         If Not _bSuppressDirty Then RaiseEvent PaymentTypeChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="CC Number", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CreditCardNumber")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("CC Number")> _
   Public Overridable Property CreditCardNumber() As String
      Get
         Return _CreditCardNumber
      End Get
      Set(ByVal Value As String)
         If _CreditCardNumber = Value Then Exit Property
         If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
         ValueChanged("CreditCardNumber", _CreditCardNumber, Value)
         ' Trim removes spaces only at the ends. Spaces between digit groups are kept in the
         ' stored number.
         _CreditCardNumber = Value.Trim()

         If Not _bSuppressDirty Then RaiseEvent CreditCardNumberChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Credit Card Expiration Date mm/yyyy", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CreditCardExpirationDate")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("Credit Card Expiration Date mm/yyyy")> _
   Public Overridable Property CreditCardExpirationDate() As String
      Get
         Return _CreditCardExpirationDate
      End Get
      Set(ByVal Value As String)
         If _CreditCardExpirationDate = Value Then Exit Property
         ' Any text of up to 50 characters is accepted here. Whether it follows a month and year
         ' pattern is not checked.
         If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
         ValueChanged("CreditCardExpirationDate", _CreditCardExpirationDate, Value)
         _CreditCardExpirationDate = Value.Trim()

         If Not _bSuppressDirty Then RaiseEvent CreditCardExpirationDateChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="CVV code for Credit Card", MaxLength:=5, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CVV")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("CVV code for Credit Card")> _
   Public Overridable Property CVV() As String
      Get
         Return _CVV
      End Get
      Set(ByVal Value As String)
         If _CVV = Value Then Exit Property
         ' The limit here is 5, not the 50 used by the other payment fields. A sixth character
         ' throws, even if it is a trailing space that trimming would remove.
         If Value.Length > 5 Then Throw New MaxLengthExceededException(Value, 5, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
         ValueChanged("CVV", _CVV, Value)
         ' A value within the five-character limit is stored trimmed, so "123 " is stored as
         ' "123", while ValueChanged received the version with the space.
         _CVV = Value.Trim()

         If Not _bSuppressDirty Then RaiseEvent CVVChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseID if created", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("CaseID if created")> _
   Public Overridable Property CaseID() As Integer
      Get
         Return _CaseID
      End Get
      Set(ByVal Value As Integer)
         ' The setter accepts any integer, including a return to 0. It is not tied to CaseNumber.
         If _CaseID = Value Then Exit Property

         ValueChanged("CaseID", _CaseID, Value)
         _CaseID = Value

         If Not _bSuppressDirty Then RaiseEvent CaseIDChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="State ePortal Cross Ref Number", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CrossRefNumber")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("State ePortal Cross Ref Number")> _
   Public Overridable Property CrossRefNumber() As String
      Get
         Return _CrossRefNumber
      End Get
      Set(ByVal Value As String)
         If _CrossRefNumber = Value Then Exit Property
         If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
         ValueChanged("CrossRefNumber", _CrossRefNumber, Value)
         ' The limit is 255 characters, counted before trimming.
         _CrossRefNumber = Value.Trim()

         If Not _bSuppressDirty Then RaiseEvent CrossRefNumberChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Full Case Number of Case Created From eFile", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CaseNumber")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("Full Case Number of Case Created From eFile")> _
   Public Overridable Property CaseNumber() As String
      Get
         Return _CaseNumber
      End Get
      Set(ByVal Value As String)
         ' CaseNumber and CaseID are set independently. Changing one does not update the other.
         If _CaseNumber = Value Then Exit Property
         If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
         ValueChanged("CaseNumber", _CaseNumber, Value)
         _CaseNumber = Value.Trim()

         If Not _bSuppressDirty Then RaiseEvent CaseNumberChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="XML Recieved from State Portal", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ReceivedXML")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("XML Recieved from State Portal")> _
   Public Overridable Property ReceivedXML() As String
      Get
         Return _ReceivedXML
      End Get
      Set(ByVal Value As String)
         ' The text is neither parsed nor validated here. Any string, well-formed XML or not,
         ' passes on to ValueChanged and the field.
         If _ReceivedXML = Value Then Exit Property

         ValueChanged("ReceivedXML", _ReceivedXML, Value)
         ' Leading and trailing whitespace is removed before storing. The stored XML can therefore
         ' differ at its ends from the text that was received.
         _ReceivedXML = Value.Trim()

         If Not _bSuppressDirty Then RaiseEvent ReceivedXMLChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="XML Sent Back to State Portal", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SentXML")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("XML Sent Back to State Portal")> _
   Public Overridable Property SentXML() As String
      Get
         Return _SentXML
      End Get
      Set(ByVal Value As String)
         If _SentXML = Value Then Exit Property

         ValueChanged("SentXML", _SentXML, Value)
         ' Trimmed like ReceivedXML, so the stored text may differ at its ends from what was
         ' passed in.
         _SentXML = Value.Trim()

         If Not _bSuppressDirty Then RaiseEvent SentXMLChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date Time xml was sent back to State Portal", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="SentBackDate")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("Date Time xml was sent back to State Portal")> _
   Public Overridable Property SentBackDate() As Date
      Get
         Return _SentBackDate
      End Get
      Set(ByVal Value As Date)
         ' Set independently of SentXML. Assigning new SentXML does not stamp this date.
         If _SentBackDate = Value Then Exit Property

         ValueChanged("SentBackDate", _SentBackDate, Value)
         _SentBackDate = Value

         If Not _bSuppressDirty Then RaiseEvent SentBackDateChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Response Code From State Portal", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SentBackResponseCode")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("Response Code From State Portal")> _
   Public Overridable Property SentBackResponseCode() As String
      Get
         Return _SentBackResponseCode
      End Get
      Set(ByVal Value As String)
         ' Stored as trimmed text, so a code with surrounding spaces compares equal to the stored
         ' code only after trimming by the caller.
         If _SentBackResponseCode = Value Then Exit Property

         ValueChanged("SentBackResponseCode", _SentBackResponseCode, Value)
         _SentBackResponseCode = Value.Trim()

         If Not _bSuppressDirty Then RaiseEvent SentBackResponseCodeChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Error Code From State Portal", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SentBackResponseError")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("Error Code From State Portal")> _
   Public Overridable Property SentBackResponseError() As String
      Get
         Return _SentBackResponseError
      End Get
      Set(ByVal Value As String)
         If _SentBackResponseError = Value Then Exit Property

         ValueChanged("SentBackResponseError", _SentBackResponseError, Value)
         _SentBackResponseError = Value.Trim()

         If Not _bSuppressDirty Then RaiseEvent SentBackResponseErrorChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Fee Amount Assessed From State Portal", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="FeeAmount")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("Fee Amount Assessed From State Portal")> _
   Public Overridable Property FeeAmount() As Decimal
      Get
         Return _FeeAmount
      End Get
      Set(ByVal Value As Decimal)
         ' Decimal equality is numeric. Assigning 10.00 when 10.0 is held counts as no change, and
         ' the stored value keeps its original scale of 10.0.
         If _FeeAmount = Value Then Exit Property

         ValueChanged("FeeAmount", _FeeAmount, Value)
         _FeeAmount = Value

         If Not _bSuppressDirty Then RaiseEvent FeeAmountChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Amount Paid From State Portal", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="PayAmount")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("Amount Paid From State Portal")> _
   Public Overridable Property PayAmount() As Decimal
      Get
         Return _PayAmount
      End Get
      Set(ByVal Value As Decimal)
         ' Any Decimal is accepted, including negative amounts or amounts that differ from
         ' FeeAmount; no relation between them is enforced here.
         If _PayAmount = Value Then Exit Property

         ValueChanged("PayAmount", _PayAmount, Value)
         _PayAmount = Value

         If Not _bSuppressDirty Then RaiseEvent PayAmountChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Payment Authorization number from state portal.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PayAuthNumber")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("Payment Authorization number from state portal.")> _
   Public Overridable Property PayAuthNumber() As String
      Get
         Return _PayAuthNumber
      End Get
      Set(ByVal Value As String)
         If _PayAuthNumber = Value Then Exit Property
         ' The limit is 255 characters, checked before trimming and before anything is recorded.
         If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
         ValueChanged("PayAuthNumber", _PayAuthNumber, Value)
         _PayAuthNumber = Value.Trim()

         If Not _bSuppressDirty Then RaiseEvent PayAuthNumberChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The user/party id that created this record", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("The user/party id that created this record")> _
   Public Overridable Property CreateByUserID() As Integer
      Get
         Return _CreateByUserID
      End Get
      Set(ByVal Value As Integer)
         ' The column default in the attribute is 0, which matches the field's starting value, so
         ' a fresh item and a new row agree.
         If _CreateByUserID = Value Then Exit Property

         ValueChanged("CreateByUserID", _CreateByUserID, Value)
         _CreateByUserID = Value

         If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date and Time of Record Creation", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("Date and Time of Record Creation")> _
   Public Overridable Property CreateDate() As Date
      Get
         Return _CreateDate
      End Get
      Set(ByVal Value As Date)
         ' The class default is Date.MinValue. An item that was never loaded or assigned reports
         ' that value, not the current time.
         If _CreateDate = Value Then Exit Property

         ValueChanged("CreateDate", _CreateDate, Value)
         ' Stored as given. The column attribute lists a database default, but this setter never
         ' applies it.
         _CreateDate = Value

         If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("Party ID that last modified this record.")> _
   Public Overridable Property ModifyByUserID() As Integer
      Get
         Return _ModifyByUserID
      End Get
      Set(ByVal Value As Integer)
         ' Nothing in this class sets this id automatically when other fields change. It holds
         ' whatever was loaded or assigned.
         If _ModifyByUserID = Value Then Exit Property

         ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
         _ModifyByUserID = Value

         If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("The last date/time this record was modified.")> _
   Public Overridable Property ModifyDate() As Date
      Get
         Return _ModifyDate
      End Get
      Set(ByVal Value As Date)
         If _ModifyDate = Value Then Exit Property

         ' Stamping ModifyDate is itself a change. It goes through ValueChanged and raises
         ' ModifyDateChanged like any other field.
         ValueChanged("ModifyDate", _ModifyDate, Value)
         _ModifyDate = Value

         If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="For FACC submission, the date the user on the FACC site pressed submit. For BM web submission, the date the user clicked submit.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="FACCSubmissionDate")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("For FACC submission, the date the user on the FACC site pressed submit. For BM web submission, the date the user clicked submit.")> _
   Public Overridable Property FACCSubmissionDate() As Date
      Get
         Return _FACCSubmissionDate
      End Get
      Set(ByVal Value As Date)
         ' Kept separate from SubmissionDate. The two may hold different values, and neither
         ' setter touches the other field.
         If _FACCSubmissionDate = Value Then Exit Property

         ValueChanged("FACCSubmissionDate", _FACCSubmissionDate, Value)
         _FACCSubmissionDate = Value

         If Not _bSuppressDirty Then RaiseEvent FACCSubmissionDateChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Describes error that occurred during eFiling", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ExceptionMessage")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("Describes error that occurred during eFiling")> _
   Public Overridable Property ExceptionMessage() As String
      Get
         Return _ExceptionMessage
      End Get
      Set(ByVal Value As String)
         If _ExceptionMessage = Value Then Exit Property

         ValueChanged("ExceptionMessage", _ExceptionMessage, Value)
         ' This is unbounded, with the same Nothing behavior as RejectedReason: ValueChanged runs
         ' before Trim throws.
         _ExceptionMessage = Value.Trim()

         If Not _bSuppressDirty Then RaiseEvent ExceptionMessageChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The name of the party who submitted the eFile payment.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PayerName")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("The name of the party who submitted the eFile payment.")> _
   Public Overridable Property PayerName() As String
      Get
         Return _PayerName
      End Get
      Set(ByVal Value As String)
         If _PayerName = Value Then Exit Property

         ValueChanged("PayerName", _PayerName, Value)
         ' The payer name is the only payer field without a length limit; the others are checked
         ' against 255 or 50.
         _PayerName = Value.Trim()

         If Not _bSuppressDirty Then RaiseEvent PayerNameChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The address 1 field of the party who submitted the eFile payment.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PayerAddress1")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("The address 1 field of the party who submitted the eFile payment.")> _
   Public Overridable Property PayerAddress1() As String
      Get
         Return _PayerAddress1
      End Get
      Set(ByVal Value As String)
         If _PayerAddress1 = Value Then Exit Property
         ' Each address line is limited to 255 characters, counted before trimming.
         If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
         ValueChanged("PayerAddress1", _PayerAddress1, Value)
         _PayerAddress1 = Value.Trim()

         If Not _bSuppressDirty Then RaiseEvent PayerAddress1Changed(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The address 2 field of the party who submitted the eFile payment.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PayerAddress2")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("The address 2 field of the party who submitted the eFile payment.")> _
   Public Overridable Property PayerAddress2() As String
      Get
         Return _PayerAddress2
      End Get
      Set(ByVal Value As String)
         If _PayerAddress2 = Value Then Exit Property
         If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
         ValueChanged("PayerAddress2", _PayerAddress2, Value)
         _PayerAddress2 = Value.Trim()

         If Not _bSuppressDirty Then RaiseEvent PayerAddress2Changed(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The address state of the party who submitted the eFile payment.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PayerState")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("The address state of the party who submitted the eFile payment.")> _
   Public Overridable Property PayerState() As String
      Get
         Return _PayerState
      End Get
      Set(ByVal Value As String)
         If _PayerState = Value Then Exit Property
         ' Any text of up to 50 characters is accepted. No list of state codes is checked.
         If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
         ValueChanged("PayerState", _PayerState, Value)
         _PayerState = Value.Trim()

         If Not _bSuppressDirty Then RaiseEvent PayerStateChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The address city of the party who submitted the eFile payment.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PayerCity")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("The address city of the party who submitted the eFile payment.")> _
   Public Overridable Property PayerCity() As String
      Get
         Return _PayerCity
      End Get
      Set(ByVal Value As String)
         If _PayerCity = Value Then Exit Property
         If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
         ValueChanged("PayerCity", _PayerCity, Value)
         _PayerCity = Value.Trim()

         If Not _bSuppressDirty Then RaiseEvent PayerCityChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The address zip code of the party who submitted the eFile payment.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PayerZip")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("The address zip code of the party who submitted the eFile payment.")> _
   Public Overridable Property PayerZip() As String
      Get
         Return _PayerZip
      End Get
      Set(ByVal Value As String)
         If _PayerZip = Value Then Exit Property
         ' Held as text, so leading zeros and any separator are kept exactly as given, apart from
         ' trimmed ends.
         If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
         ValueChanged("PayerZip", _PayerZip, Value)
         _PayerZip = Value.Trim()

         If Not _bSuppressDirty Then RaiseEvent PayerZipChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates whether an eFile was filed as an Emergency Filing.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="EmergencyFiling")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("Indicates whether an eFile was filed as an Emergency Filing.")> _
   Public Overridable Property EmergencyFiling() As Boolean
      Get
         Return _EmergencyFiling
      End Get
      Set(ByVal Value As Boolean)
         ' An independent flag. Setting it does not change any payment or date field.
         If _EmergencyFiling = Value Then Exit Property

         ValueChanged("EmergencyFiling", _EmergencyFiling, Value)
         _EmergencyFiling = Value

         If Not _bSuppressDirty Then RaiseEvent EmergencyFilingChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Email address associated to the filing's sender.", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="EmailAddress")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("Email address associated to the filing's sender.")> _
   Public Overridable Property EmailAddress() As String
      Get
         Return _EmailAddress
      End Get
      Set(ByVal Value As String)
         If _EmailAddress = Value Then Exit Property
         ' This field allows 500 characters, the widest bounded string on the record, and is
         ' checked before trimming like the others.
         If Value.Length > 500 Then Throw New MaxLengthExceededException(Value, 500, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
         ' No format check is made on the address; only the length and the trimmed ends are
         ' handled.
         ValueChanged("EmailAddress", _EmailAddress, Value)
         _EmailAddress = Value.Trim()

         If Not _bSuppressDirty Then RaiseEvent EmailAddressChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicates if there is a pending payment for this efile.", MaxLength:=1, DefaultValue:="((0))", NativeType:="bit", OBTS:=False, ColumnName:="PendingPayment")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("Indicates if there is a pending payment for this efile.")> _
   Public Overridable Property PendingPayment() As Boolean
      Get
         Return _PendingPayment
      End Get
      Set(ByVal Value As Boolean)
         ' Reassigning the current flag leaves here, so neither ValueChanged nor the event fires.
         If _PendingPayment = Value Then Exit Property

         ValueChanged("PendingPayment", _PendingPayment, Value)
         _PendingPayment = Value

         If Not _bSuppressDirty Then RaiseEvent PendingPaymentChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Related cases for this efile.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="RelatedCases")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("Related cases for this efile.")> _
   Public Overridable Property RelatedCases() As String
      Get
         Return _RelatedCases
      End Get
      Set(ByVal Value As String)
         If _RelatedCases = Value Then Exit Property
         ' One string of up to 255 characters, checked before trimming.
         If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
         ValueChanged("RelatedCases", _RelatedCases, Value)
         _RelatedCases = Value.Trim()

         If Not _bSuppressDirty Then RaiseEvent RelatedCasesChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Identifier field for receipt of EFile Document Filing", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DocumentReceiptNumber")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("Identifier field for receipt of EFile Document Filing")> _
   Public Overridable Property DocumentReceiptNumber() As String
      Get
         Return _DocumentReceiptNumber
      End Get
      Set(ByVal Value As String)
         If _DocumentReceiptNumber = Value Then Exit Property
         ' The receipt number and the message id below share the 255-character limit and the same
         ' check order.
         If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
         ValueChanged("DocumentReceiptNumber", _DocumentReceiptNumber, Value)
         _DocumentReceiptNumber = Value.Trim()

         If Not _bSuppressDirty Then RaiseEvent DocumentReceiptNumberChanged(Me, System.EventArgs.Empty)
      End Set
   End Property

   <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Identifier field for message id of EFile Document Filing", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DocumentMessageID")> _
   <ComponentModel.Category("Database Fields")> _
   <ComponentModel.Description("Identifier field for message id of EFile Document Filing")> _
   Public Overridable Property DocumentMessageID() As String
      Get
         Return _DocumentMessageID
      End Get
      Set(ByVal Value As String)
         If _DocumentMessageID = Value Then Exit Property
         If Value.Length > 255 Then Throw New MaxLengthExceededException(Value, 255, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
         ValueChanged("DocumentMessageID", _DocumentMessageID, Value)
         _DocumentMessageID = Value.Trim()

         If Not _bSuppressDirty Then RaiseEvent DocumentMessageIDChanged(Me, System.EventArgs.Empty)
      End Set
   End Property


   ''' <summary>
   ''' Nothing means the collection has not been loaded. It is set back to Nothing by the EfileID
   ''' setter, by a failed load and by Dispose.
   ''' </summary>
   Protected _FKT_EfileDocuments As cEfileDocuments = Nothing

   <ForeignKeyTable("tblEfileDocument", "EfileID", "tblEfile", "EfileID", CascadeSave:=True)> _
   <ComponentModel.Description("Returns a Collection of rows from dbo.tblEfile (Stores Efile information linked to case) based on values of EfileID ")> _
   <ComponentModel.Category("ForeignKeyChildProperty")> _
   Public Overridable ReadOnly Property EfileDocuments() As cEfileDocuments
      Get
         ' Each child collection is built and loaded once, on first read, and then returned as is.
         ' Rows added in the database later are not seen until the field is set back to Nothing,
         ' as the EfileID setter and Dispose do.
         If _FKT_EfileDocuments Is Nothing Then
            ' _GlobalClass is passed rather than GlobalClass. A child of an item that runs on the
            ' shared globals therefore also receives Nothing rather than GlobalsShared.
            _FKT_EfileDocuments = New cEfileDocuments(_DB_, _GlobalClass)
            ' An item not yet saved (ID of 0 or less) has no rows to find. It gets an empty
            ' collection without a query. The collection is still linked to this parent below, so
            ' new children can be added to it.
            If ID > 0 Then
               ' WITH (NOLOCK) reads without taking shared locks, so the result may include rows
               ' from transactions that have not committed. The key is passed as a parameter; only
               ' the column list and table name come from the collection itself.
               Dim sSQL As String = "SELECT " & _FKT_EfileDocuments.GetCSVListofDBFields & " FROM " & _FKT_EfileDocuments.GetTableName & " WITH (NOLOCK) WHERE EfileID = @EfileID"
               ' The command is created here and handed to Load below. Finally disposes it whether
               ' Load succeeds or throws.
               Dim InfoCmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
               ' The guard above reads ID and the parameter reads EfileID; in this class both
               ' return _EfileID.
               InfoCmd.Parameters.Add(_DB.Param("@EfileID", EfileID))
               Try
                  _FKT_EfileDocuments.Load(InfoCmd)
               Catch
                  ' The collection that failed to load is dropped, so the next read creates a
                  ' fresh one and queries again instead of returning a partly filled collection.
                  _FKT_EfileDocuments = Nothing
                  ' Throw with no argument rethrows the original exception with its stack trace,
                  ' so the caller sees the database error itself.
                  Throw
               Finally
                  InfoCmd.Dispose()
               End Try
            End If
            ' Both parent links are set whether or not any rows were loaded, so an empty
            ' collection for a new item still points back here.
            _FKT_EfileDocuments.ParentItem = Me
            _FKT_EfileDocuments.ParentEfile = Me
            ' This runs only when the collection is first created, after both parent links are in
            ' place.
            InitChildClass(_FKT_EfileDocuments)
         End If
         ' Later reads return this same instance. A caller that kept a reference still holds the
         ' old collection after the EfileID setter clears the field.
         Return _FKT_EfileDocuments
      End Get
   End Property

   ''' <summary>
   ''' Cache for the parcel rows. It is cleared in the same places as the document cache.
   ''' </summary>
   Protected _FKT_EFileParcels As cEFileParcels = Nothing

   <ForeignKeyTable("tblEFileParcel", "EFileID", "tblEfile", "EfileID", CascadeSave:=True)> _
   <ComponentModel.Description("Returns a Collection of rows from dbo.tblEfile (Stores Efile information linked to case) based on values of EFileID ")> _
   <ComponentModel.Category("ForeignKeyChildProperty")> _
   Public Overridable ReadOnly Property EFileParcels() As cEFileParcels
      Get
         ' The same lazy load as EfileDocuments, for tblEFileParcel rows keyed on EFileID. An
         ' unsaved item gets an empty linked collection.
         If _FKT_EFileParcels Is Nothing Then
            _FKT_EFileParcels = New cEFileParcels(_DB_, _GlobalClass)
            ' Negative ids also skip the query, because the guard tests for greater than 0, not
            ' for 0 alone.
            If ID > 0 Then
               ' The key is bound as @EFileID from EfileID, and the read uses the same NOLOCK hint
               ' as the document query.
               Dim sSQL As String = "SELECT " & _FKT_EFileParcels.GetCSVListofDBFields & " FROM " & _FKT_EFileParcels.GetTableName & " WITH (NOLOCK) WHERE EFileID = @EFileID"
               Dim InfoCmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
               InfoCmd.Parameters.Add(_DB.Param("@EFileID", EfileID))
               Try
                  _FKT_EFileParcels.Load(InfoCmd)
               Catch
                  ' As with documents, a failed load leaves the cache empty so the next read
                  ' retries.
                  _FKT_EFileParcels = Nothing
                  Throw
               Finally
                  InfoCmd.Dispose()
               End Try
            End If
            _FKT_EFileParcels.ParentItem = Me
            _FKT_EFileParcels.ParentEfile = Me
            ' Called once per created collection, after both parent links are set.
            InitChildClass(_FKT_EFileParcels)
         End If
         Return _FKT_EFileParcels
      End Get
   End Property

   ''' <summary>
   ''' Cache for the party rows, cleared by the EfileID setter, a failed load and Dispose.
   ''' </summary>
   Protected _FKT_EfilePartys As cEfilePartys = Nothing

   <ForeignKeyTable("tblEfileParty", "EfileID", "tblEfile", "EfileID", CascadeSave:=True)> _
   <ComponentModel.Description("Returns a Collection of rows from dbo.tblEfile (Stores Efile information linked to case) based on values of EfileID ")> _
   <ComponentModel.Category("ForeignKeyChildProperty")> _
   Public Overridable ReadOnly Property EfilePartys() As cEfilePartys
      Get
         ' The same lazy load as EfileDocuments, for tblEfileParty rows keyed on EfileID.
         If _FKT_EfilePartys Is Nothing Then
            _FKT_EfilePartys = New cEfilePartys(_DB_, _GlobalClass)
            If ID > 0 Then
               ' The filter column and parameter are spelled EfileID, the same as the document
               ' query. The parcel and re-recording queries use EFileID.
               Dim sSQL As String = "SELECT " & _FKT_EfilePartys.GetCSVListofDBFields & " FROM " & _FKT_EfilePartys.GetTableName & " WITH (NOLOCK) WHERE EfileID = @EfileID"
               Dim InfoCmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
               InfoCmd.Parameters.Add(_DB.Param("@EfileID", EfileID))
               Try
                  _FKT_EfilePartys.Load(InfoCmd)
               Catch
                  ' The failed collection is discarded before the exception is rethrown, so no
                  ' partial party list is cached.
                  _FKT_EfilePartys = Nothing
                  Throw
               Finally
                  InfoCmd.Dispose()
               End Try
            End If
            _FKT_EfilePartys.ParentItem = Me
            _FKT_EfilePartys.ParentEfile = Me
            InitChildClass(_FKT_EfilePartys)
         End If
         Return _FKT_EfilePartys
      End Get
   End Property

   ''' <summary>
   ''' Cache for the re-recording rows, handled like the other three child caches.
   ''' </summary>
   Protected _FKT_EFileReRecordings As cEFileReRecordings = Nothing

   <ForeignKeyTable("tblEFileReRecording", "EFileID", "tblEfile", "EfileID", CascadeSave:=True)> _
   <ComponentModel.Description("Returns a Collection of rows from dbo.tblEfile (Stores Efile information linked to case) based on values of EFileID ")> _
   <ComponentModel.Category("ForeignKeyChildProperty")> _
   Public Overridable ReadOnly Property EFileReRecordings() As cEFileReRecordings
      Get
         ' The same lazy load as EfileDocuments, for tblEFileReRecording rows keyed on EFileID.
         If _FKT_EFileReRecordings Is Nothing Then
            _FKT_EFileReRecordings = New cEFileReRecordings(_DB_, _GlobalClass)
            ' Built empty and still linked to this item when the key is 0 or less, so new rows can
            ' be added before the item is saved.
            If ID > 0 Then
               Dim sSQL As String = "SELECT " & _FKT_EFileReRecordings.GetCSVListofDBFields & " FROM " & _FKT_EFileReRecordings.GetTableName & " WITH (NOLOCK) WHERE EFileID = @EFileID"
               Dim InfoCmd As System.Data.Common.DbCommand = _DB.GetCommand(sSQL)
               InfoCmd.Parameters.Add(_DB.Param("@EFileID", EfileID))
               Try
                  _FKT_EFileReRecordings.Load(InfoCmd)
               Catch
                  ' A failed load discards the cache and rethrows; the command is still disposed
                  ' in Finally.
                  _FKT_EFileReRecordings = Nothing
                  Throw
               Finally
                  InfoCmd.Dispose()
               End Try
            End If
            _FKT_EFileReRecordings.ParentItem = Me
            _FKT_EFileReRecordings.ParentEfile = Me
            InitChildClass(_FKT_EFileReRecordings)
         End If
         ' Returns the cached collection, loaded or empty, on every read until the field is
         ' cleared.
         Return _FKT_EFileReRecordings
      End Get
   End Property

#End Region

#Region "Region Methods"

   ''' <summary>
   ''' The base class is disposed first. The child collections and the globals reference are then
   ''' only set to Nothing, not disposed. A child property read after this would build and load a
   ''' new collection.
   ''' </summary>
   Protected Overrides Sub Dispose(ByVal disposing As Boolean)
      ' The base class is disposed before the local references are cleared.
      MyBase.Dispose(disposing)
      ' These fields are cleared whatever the value of disposing, since nothing here tests the
      ' flag.
      _FKT_EfileDocuments = Nothing
      _FKT_EFileParcels = Nothing
      _FKT_EfilePartys = Nothing
      _FKT_EFileReRecordings = Nothing
      ' Afterward GlobalClass returns GlobalsShared, because its getter falls back whenever this
      ' field is Nothing.
      _GlobalClass = Nothing
   End Sub

#End Region

End Class
