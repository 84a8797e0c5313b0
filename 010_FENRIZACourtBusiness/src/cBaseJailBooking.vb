Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo
''' <summary>
''' Base row class for tblJailBooking: one field per column that cJailBooking and its callers use, with a change
''' event per field. The FENRIZATableInfo and DBColumn attributes give FENRIZABaseClassItem the table and
''' column names it builds its SELECT, INSERT, UPDATE and DELETE statements from.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblJailBooking", _
              "tblJailBooking", _
              FENRIZATableInfo.eClassType.Normal, _
              FENRIZATableInfo.eCollectionOrItem.Item, _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cJailBooking", _
              CollectionClassName:="cJailBookings", _
              IsAdminClass:=False, _
              HasGlobalPointer:=True, _
              IsSettingsClass:=False)> _
<DescriptionAttribute("Individual Row Class for the tblJailBooking Table")> _
Partial Public MustInherit Class cBaseJailBooking
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Per-instance cGlobal. It stays Nothing when the constructor receives Nothing or
    ''' GlobalsShared itself, and GlobalClass then falls back to GlobalsShared. The three
    ''' child-collection getters pass this field, not GlobalClass, so in that case they construct
    ''' their collections with Nothing.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Backing value shared by both ID and JailBookingID. A new instance starts at 0, and each
    ''' child-collection getter treats any ID of 0 or less as having no stored row, so it skips its
    ''' query.
    ''' </summary>
    Protected _JailBookingID As Integer = 0
    ''' <summary>
    ''' String fields start as String.Empty rather than Nothing, so a getter on a fresh instance
    ''' returns "". A setter can still store Nothing later; the Address1 setter shows how.
    ''' </summary>
    Protected _Address1 As String = String.Empty
    Protected _Address2 As String = String.Empty
    Protected _AddressType As String = String.Empty
    Protected _Agency As String = String.Empty
    Protected _AliasName As String = String.Empty
    Protected _BookingNumber As String = String.Empty
    Protected _CaseID As Integer = 0
    Protected _CaseNumber As String = String.Empty
    Protected _CellPhone As String = String.Empty
    Protected _City As String = String.Empty
    Protected _Comments As String = String.Empty
    Protected _Country As String = String.Empty
    ''' <summary>
    ''' Boolean fields start False. Their setters react only when an assignment flips the value, so
    ''' setting False on a new instance calls neither ValueChanged nor the event.
    ''' </summary>
    Protected _CreatePendingCase As Boolean = False
    Protected _Custody As String = String.Empty
    ''' <summary>
    ''' Date fields start at Date.MinValue. Assigning Date.MinValue to a fresh instance therefore
    ''' counts as no change, and nothing is recorded or raised.
    ''' </summary>
    Protected _DateConfined As Date = Date.MinValue
    Protected _DateOfBirth As Date = Date.MinValue
    Protected _DateTimeIn As Date = Date.MinValue
    Protected _DriversLicenseClass As String = String.Empty
    ''' <summary>
    ''' Kept as a string even though its DBColumn below gives MaxLength 4. The setter neither parses
    ''' it as a year nor limits its length.
    ''' </summary>
    Protected _DriversLicenseExpYear As String = String.Empty
    Protected _DriversLicenseNumber As String = String.Empty
    Protected _DriversLicenseState As String = String.Empty
    Protected _Email As String = String.Empty
    Protected _EyeColor As String = String.Empty
    Protected _FirstName As String = String.Empty
    Protected _Gender As String = String.Empty
    Protected _HairColor As String = String.Empty
    Protected _Height As String = String.Empty
    Protected _HomePhone As String = String.Empty
    Protected _IdentifyingCharacteristics As String = String.Empty
    Protected _ImportErrors As String = String.Empty
    Protected _JailPartyReferenceNumber As String = String.Empty
    Protected _JailReferenceNumber As String = String.Empty
    Protected _JurisdictionNumber As String = String.Empty
    Protected _Juvenile As Boolean = False
    Protected _LastName As String = String.Empty
    Protected _MiddleName As String = String.Empty
    Protected _NameRefNumber As String = String.Empty
    Protected _Obts As String = String.Empty
    Protected _PartyID As Integer = 0
    Protected _Phone As String = String.Empty
    Protected _PhoneType As String = String.Empty
    Protected _Race As String = String.Empty
    Protected _SSN As String = String.Empty
    Protected _Sealed As Boolean = False
    Protected _State As String = String.Empty
    Protected _SuffixName As String = String.Empty
    Protected _Weight As String = String.Empty
    Protected _WorkPhone As String = String.Empty
    Protected _ZipCode As String = String.Empty
    Protected _prefixName As String = String.Empty
    Protected _AcceptedDate As Date = Date.MinValue

    ''' <summary>
    ''' Gets the cGlobal reference on this instance or the shared one.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The per-instance reference wins whenever the constructor stored one.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                ' Reached for objects built with New(), and for objects whose constructor was
                ' given Nothing or GlobalsShared itself. In both cases callers still get a usable
                ' cGlobal, provided GlobalsShared is set.
                Return GlobalsShared
            End If
        End Get
    End Property

#Region " New and Initializers "

    ''' <summary>
    ''' Passes pDB to the base constructor first, then keeps local copies only of references that
    ''' differ from the shared defaults, and calls Init last.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Example: New(db, GlobalsShared) leaves _GlobalClass at Nothing, and GlobalClass still
        ' returns GlobalsShared through its fallback. Only code that reads the field directly sees
        ' the difference, such as the child-collection getters.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' The base constructor has already received pDB whatever its value. This line additionally
        ' stores it in _DB_, but only when it is non-null and not DataBaseShared. That is the
        ' handle the child collections are constructed with.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Runs after both per-instance references are settled, so an Init override can read
        ' _GlobalClass and _DB_ with their final values.
        Me.Init()
    End Sub

    ''' <summary>
    ''' Stores no per-instance cGlobal or database handle. GlobalClass resolves to GlobalsShared,
    ''' and the child collections get whatever _DB_ holds after MyBase.New().
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.Init()
    End Sub

#End Region

#Region " Parent Collection Property "

    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.BrowsableAttribute(False)> _
    <DescriptionAttribute("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentJailBookings() As cJailBookings
        Get
            ' CType on a reference returns Nothing when ParentCollection is Nothing. It throws
            ' InvalidCastException when the parent collection is some other type than
            ' cJailBookings.
            Return CType(Me.ParentCollection, cJailBookings)
        End Get
    End Property

#End Region

#Region " Properties "

    ''' <summary>
    ''' Gets or sets the ID value for the underlying database record
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            ' Reads the same field as JailBookingID, so both properties always agree.
            Return _JailBookingID
        End Get
        Set(ByVal Value As Integer)
            ' Writes the field directly. Unlike the JailBookingID setter, it does not call
            ' ValueChanged or raise JailBookingIDChanged. Example: on a new row, ID = 42 makes
            ' JailBookingID read 42 with no event, and a later JailBookingID = 42 is then a no-op.
            _JailBookingID = Value
        End Set
    End Property

    ''' <summary>Event fired when the value in the "JailBookingID" field changes.</summary>
    Public Event JailBookingIDChanged As System.EventHandler

    ''' <summary>
    ''' JailBookingID is the only column in this class marked PrimaryKey:=True. MaxLength 4 is the
    ''' byte size of a SQL int, as in the other Int32 columns here.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="JailBookingID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="JailBookingID")> _
    Public Overridable Property JailBookingID() As Integer
        Get
            Return _JailBookingID
        End Get
        Set(ByVal Value As Integer)
            ' Equal values return at once. Each setter in this class guards itself this way, so
            ' re-assigning the current value neither records nor raises anything.
            If _JailBookingID <> Value Then
                ' Called before the assignment so that it receives the old value while the field
                ' still holds it. Moving the assignment above this line would pass the new value
                ' twice.
                Me.ValueChanged("JailBookingID", _JailBookingID, Value)
                _JailBookingID = Value
                ' _bSuppressDirty gates only the event. The field and the ValueChanged call have
                ' already happened when this check runs, so suppression silences listeners but not
                ' the change itself.
                If Not Me._bSuppressDirty Then
                    ' Listeners run after the assignment, so a handler reading JailBookingID sees
                    ' the new value. EventArgs.Empty carries neither the old nor the new value.
                    RaiseEvent JailBookingIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Address1" field changes.</summary>
    Public Event Address1Changed As System.EventHandler

    ''' <summary>
    ''' DbType.AnsiString pairs with the non-Unicode varchar type. MaxLength 255 is declared here,
    ''' but the setter stores longer strings unchanged.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="Address1", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Address1")> _
    Public Overridable Property Address1() As String
        Get
            Return _Address1
        End Get
        Set(ByVal Value As String)
            ' VB's string <> treats Nothing and "" as equal. Example: with Address1 = "",
            ' assigning Nothing returns here, and the field keeps "". With Address1 = "Main",
            ' assigning Nothing passes the guard.
            If _Address1 <> Value Then
                Me.ValueChanged("Address1", _Address1, Value)
                ' After the "Main" to Nothing case, the field and its getter hold Nothing, not "".
                ' Callers that call string methods on the result must allow for that.
                _Address1 = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent Address1Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Address2" field changes.</summary>
    Public Event Address2Changed As System.EventHandler

    ''' <summary>
    ''' Same pattern as Address1: Nothing and "" count as one value, and no length check is made
    ''' against MaxLength 255.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="Address2", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Address2")> _
    Public Overridable Property Address2() As String
        Get
            Return _Address2
        End Get
        Set(ByVal Value As String)
            ' Re-assigning identical text returns here, so a caller that copies all fields back on
            ' every save raises Address2Changed only for real edits.
            If _Address2 <> Value Then
                Me.ValueChanged("Address2", _Address2, Value)
                _Address2 = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent Address2Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "AddressType" field changes.</summary>
    Public Event AddressTypeChanged As System.EventHandler

    ''' <summary>
    ''' Every DBColumn in this class has DefaultValue:="", so the field initialisers, not the
    ''' attribute, supply each starting value.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="AddressType", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AddressType")> _
    Public Overridable Property AddressType() As String
        Get
            Return _AddressType
        End Get
        Set(ByVal Value As String)
            If _AddressType <> Value Then
                Me.ValueChanged("AddressType", _AddressType, Value)
                _AddressType = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent AddressTypeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Agency" field changes.</summary>
    Public Event AgencyChanged As System.EventHandler

    ''' <summary>
    ''' Agency follows the same guard, record, assign, notify order as the other string setters.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="Agency", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Agency")> _
    Public Overridable Property Agency() As String
        Get
            Return _Agency
        End Get
        Set(ByVal Value As String)
            If _Agency <> Value Then
                Me.ValueChanged("Agency", _Agency, Value)
                _Agency = Value
                ' When _bSuppressDirty is True, Agency still changes and ValueChanged still
                ' receives the old and new text; only AgencyChanged is withheld.
                If Not Me._bSuppressDirty Then
                    RaiseEvent AgencyChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "AliasName" field changes.</summary>
    Public Event AliasNameChanged As System.EventHandler

    ''' <summary>
    ''' AliasName is a plain varchar(255) column with no special handling in its setter.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="AliasName", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AliasName")> _
    Public Overridable Property AliasName() As String
        Get
            Return _AliasName
        End Get
        Set(ByVal Value As String)
            If _AliasName <> Value Then
                Me.ValueChanged("AliasName", _AliasName, Value)
                _AliasName = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent AliasNameChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "BookingNumber" field changes.</summary>
    Public Event BookingNumberChanged As System.EventHandler

    ''' <summary>
    ''' BookingNumber is stored as a string, and nothing here checks its format or uniqueness.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="BookingNumber", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="BookingNumber")> _
    Public Overridable Property BookingNumber() As String
        Get
            Return _BookingNumber
        End Get
        Set(ByVal Value As String)
            If _BookingNumber <> Value Then
                Me.ValueChanged("BookingNumber", _BookingNumber, Value)
                _BookingNumber = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent BookingNumberChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CaseID" field changes.</summary>
    Public Event CaseIDChanged As System.EventHandler

    ''' <summary>
    ''' CaseID is an Int32 column that starts at 0. The setter accepts any integer, including
    ''' negatives, and 0 on a new instance is no change.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="CaseID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID")> _
    Public Overridable Property CaseID() As Integer
        Get
            Return _CaseID
        End Get
        Set(ByVal Value As Integer)
            If _CaseID <> Value Then
                ' Integer <> is an exact comparison. Example: changing CaseID from 0 to 17 calls
                ' ValueChanged("CaseID", 0, 17) before the field becomes 17.
                Me.ValueChanged("CaseID", _CaseID, Value)
                _CaseID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CaseIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CaseNumber" field changes.</summary>
    Public Event CaseNumberChanged As System.EventHandler

    ''' <summary>
    ''' CaseNumber is a varchar kept separately from the integer CaseID. No code here keeps the two
    ''' consistent.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="CaseNumber", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CaseNumber")> _
    Public Overridable Property CaseNumber() As String
        Get
            Return _CaseNumber
        End Get
        Set(ByVal Value As String)
            If _CaseNumber <> Value Then
                Me.ValueChanged("CaseNumber", _CaseNumber, Value)
                _CaseNumber = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CaseNumberChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CellPhone" field changes.</summary>
    Public Event CellPhoneChanged As System.EventHandler

    ''' <summary>
    ''' Each phone property in this class (CellPhone, HomePhone, Phone, WorkPhone) is an independent
    ''' varchar(255). Setting one never touches the others.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="CellPhone", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CellPhone")> _
    Public Overridable Property CellPhone() As String
        Get
            Return _CellPhone
        End Get
        Set(ByVal Value As String)
            If _CellPhone <> Value Then
                Me.ValueChanged("CellPhone", _CellPhone, Value)
                _CellPhone = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CellPhoneChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "City" field changes.</summary>
    Public Event CityChanged As System.EventHandler

    ''' <summary>
    ''' City follows the standard string setter; Nothing and "" are treated as the same value.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="City", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="City")> _
    Public Overridable Property City() As String
        Get
            Return _City
        End Get
        Set(ByVal Value As String)
            If _City <> Value Then
                Me.ValueChanged("City", _City, Value)
                _City = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CityChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Comments" field changes.</summary>
    Public Event CommentsChanged As System.EventHandler

    ''' <summary>
    ''' Comments is capped at 255 only by its declared MaxLength; the setter itself imposes no
    ''' limit.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="Comments", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Comments")> _
    Public Overridable Property Comments() As String
        Get
            Return _Comments
        End Get
        Set(ByVal Value As String)
            If _Comments <> Value Then
                Me.ValueChanged("Comments", _Comments, Value)
                _Comments = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CommentsChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Country" field changes.</summary>
    Public Event CountryChanged As System.EventHandler

    ''' <summary>
    ''' Country uses the same change-detection guard as the other address fields.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="Country", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Country")> _
    Public Overridable Property Country() As String
        Get
            Return _Country
        End Get
        Set(ByVal Value As String)
            If _Country <> Value Then
                Me.ValueChanged("Country", _Country, Value)
                _Country = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CountryChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CreatePendingCase" field changes.</summary>
    Public Event CreatePendingCaseChanged As System.EventHandler

    ''' <summary>
    ''' Bit column, so MaxLength is 1. Since a Boolean has two values, any assignment that passes
    ''' the guard is a flip from True to False or back.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Boolean, PrimaryKey:=False, Description:="CreatePendingCase", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="CreatePendingCase")> _
    Public Overridable Property CreatePendingCase() As Boolean
        Get
            Return _CreatePendingCase
        End Get
        Set(ByVal Value As Boolean)
            If _CreatePendingCase <> Value Then
                ' ValueChanged receives the Boolean old and new values, for example (False, True),
                ' before CreatePendingCase is updated.
                Me.ValueChanged("CreatePendingCase", _CreatePendingCase, Value)
                _CreatePendingCase = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CreatePendingCaseChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Custody" field changes.</summary>
    Public Event CustodyChanged As System.EventHandler

    ''' <summary>
    ''' Custody is stored as free text; the setter does not validate it against any list.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="Custody", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Custody")> _
    Public Overridable Property Custody() As String
        Get
            Return _Custody
        End Get
        Set(ByVal Value As String)
            If _Custody <> Value Then
                Me.ValueChanged("Custody", _Custody, Value)
                _Custody = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CustodyChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "DateConfined" field changes.</summary>
    Public Event DateConfinedChanged As System.EventHandler

    ''' <summary>
    ''' Datetime column, so MaxLength is 8. Date &lt;&gt; compares ticks only: two values with the
    ''' same ticks but a different DateTimeKind count as equal and raise nothing.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="DateConfined", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DateConfined")> _
    Public Overridable Property DateConfined() As Date
        Get
            Return _DateConfined
        End Get
        Set(ByVal Value As Date)
            ' Example: DateConfined holds Date.MinValue, and assigning the same instant parsed as
            ' UTC has equal ticks, so the setter returns here.
            If _DateConfined <> Value Then
                Me.ValueChanged("DateConfined", _DateConfined, Value)
                _DateConfined = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent DateConfinedChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "DateOfBirth" field changes.</summary>
    Public Event DateOfBirthChanged As System.EventHandler

    ''' <summary>
    ''' DateOfBirth starts at Date.MinValue like every Date field in this class. The setter performs
    ''' no age or range check.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="DateOfBirth", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DateOfBirth")> _
    Public Overridable Property DateOfBirth() As Date
        Get
            Return _DateOfBirth
        End Get
        Set(ByVal Value As Date)
            If _DateOfBirth <> Value Then
                Me.ValueChanged("DateOfBirth", _DateOfBirth, Value)
                _DateOfBirth = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent DateOfBirthChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "DateTimeIn" field changes.</summary>
    Public Event DateTimeInChanged As System.EventHandler

    ''' <summary>
    ''' DateTimeIn keeps whatever time portion the caller supplies. Because the comparison includes
    ''' that time, changing only the time of day still counts as a change.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="DateTimeIn", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DateTimeIn")> _
    Public Overridable Property DateTimeIn() As Date
        Get
            Return _DateTimeIn
        End Get
        Set(ByVal Value As Date)
            If _DateTimeIn <> Value Then
                Me.ValueChanged("DateTimeIn", _DateTimeIn, Value)
                _DateTimeIn = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent DateTimeInChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "DriversLicenseClass" field changes.</summary>
    Public Event DriversLicenseClassChanged As System.EventHandler

    ''' <summary>
    ''' DriversLicenseClass is a plain varchar(255) with the standard setter.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="DriversLicenseClass", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DriversLicenseClass")> _
    Public Overridable Property DriversLicenseClass() As String
        Get
            Return _DriversLicenseClass
        End Get
        Set(ByVal Value As String)
            If _DriversLicenseClass <> Value Then
                Me.ValueChanged("DriversLicenseClass", _DriversLicenseClass, Value)
                _DriversLicenseClass = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent DriversLicenseClassChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "DriversLicenseExpYear" field changes.</summary>
    Public Event DriversLicenseExpYearChanged As System.EventHandler

    ''' <summary>
    ''' The only string column here declared with MaxLength 4 instead of 255, yet its setter stores
    ''' longer text unchanged.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="DriversLicenseExpYear", MaxLength:=4, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DriversLicenseExpYear")> _
    Public Overridable Property DriversLicenseExpYear() As String
        Get
            Return _DriversLicenseExpYear
        End Get
        Set(ByVal Value As String)
            If _DriversLicenseExpYear <> Value Then
                Me.ValueChanged("DriversLicenseExpYear", _DriversLicenseExpYear, Value)
                _DriversLicenseExpYear = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent DriversLicenseExpYearChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "DriversLicenseNumber" field changes.</summary>
    Public Event DriversLicenseNumberChanged As System.EventHandler

    ''' <summary>
    ''' DriversLicenseNumber follows the standard string setter; nothing here checks its format.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="DriversLicenseNumber", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DriversLicenseNumber")> _
    Public Overridable Property DriversLicenseNumber() As String
        Get
            Return _DriversLicenseNumber
        End Get
        Set(ByVal Value As String)
            If _DriversLicenseNumber <> Value Then
                Me.ValueChanged("DriversLicenseNumber", _DriversLicenseNumber, Value)
                _DriversLicenseNumber = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent DriversLicenseNumberChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "DriversLicenseState" field changes.</summary>
    Public Event DriversLicenseStateChanged As System.EventHandler

    ''' <summary>
    ''' DriversLicenseState is kept apart from the address State column, and the two setters do not
    ''' affect each other.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="DriversLicenseState", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DriversLicenseState")> _
    Public Overridable Property DriversLicenseState() As String
        Get
            Return _DriversLicenseState
        End Get
        Set(ByVal Value As String)
            If _DriversLicenseState <> Value Then
                Me.ValueChanged("DriversLicenseState", _DriversLicenseState, Value)
                _DriversLicenseState = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent DriversLicenseStateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Email" field changes.</summary>
    Public Event EmailChanged As System.EventHandler

    ''' <summary>
    ''' Email is stored as given, with no format check in the setter.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="Email", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Email")> _
    Public Overridable Property Email() As String
        Get
            Return _Email
        End Get
        Set(ByVal Value As String)
            If _Email <> Value Then
                Me.ValueChanged("Email", _Email, Value)
                _Email = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent EmailChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "EyeColor" field changes.</summary>
    Public Event EyeColorChanged As System.EventHandler

    ''' <summary>
    ''' EyeColor is free text; the setter accepts any string.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="EyeColor", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="EyeColor")> _
    Public Overridable Property EyeColor() As String
        Get
            Return _EyeColor
        End Get
        Set(ByVal Value As String)
            If _EyeColor <> Value Then
                Me.ValueChanged("EyeColor", _EyeColor, Value)
                _EyeColor = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent EyeColorChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "FirstName" field changes.</summary>
    Public Event FirstNameChanged As System.EventHandler

    ''' <summary>
    ''' FirstName, MiddleName, LastName, SuffixName and prefixName are separate columns, and each
    ''' has its own event.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="FirstName", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FirstName")> _
    Public Overridable Property FirstName() As String
        Get
            Return _FirstName
        End Get
        Set(ByVal Value As String)
            If _FirstName <> Value Then
                Me.ValueChanged("FirstName", _FirstName, Value)
                _FirstName = Value
                ' The check on _bSuppressDirty lets a loader fill FirstName without
                ' FirstNameChanged handlers firing, provided it sets that flag first.
                If Not Me._bSuppressDirty Then
                    RaiseEvent FirstNameChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Gender" field changes.</summary>
    Public Event GenderChanged As System.EventHandler

    ''' <summary>
    ''' Gender is free text with the standard guard.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="Gender", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Gender")> _
    Public Overridable Property Gender() As String
        Get
            Return _Gender
        End Get
        Set(ByVal Value As String)
            If _Gender <> Value Then
                Me.ValueChanged("Gender", _Gender, Value)
                _Gender = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent GenderChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "HairColor" field changes.</summary>
    Public Event HairColorChanged As System.EventHandler

    ''' <summary>
    ''' HairColor follows the same setter pattern as EyeColor.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="HairColor", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="HairColor")> _
    Public Overridable Property HairColor() As String
        Get
            Return _HairColor
        End Get
        Set(ByVal Value As String)
            If _HairColor <> Value Then
                Me.ValueChanged("HairColor", _HairColor, Value)
                _HairColor = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent HairColorChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Height" field changes.</summary>
    Public Event HeightChanged As System.EventHandler

    ''' <summary>
    ''' Height is held as a string, so values such as 5'10" are kept as typed, with no unit
    ''' conversion.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="Height", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Height")> _
    Public Overridable Property Height() As String
        Get
            Return _Height
        End Get
        Set(ByVal Value As String)
            If _Height <> Value Then
                Me.ValueChanged("Height", _Height, Value)
                _Height = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent HeightChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "HomePhone" field changes.</summary>
    Public Event HomePhoneChanged As System.EventHandler

    ''' <summary>
    ''' HomePhone is an independent varchar(255).
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="HomePhone", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="HomePhone")> _
    Public Overridable Property HomePhone() As String
        Get
            Return _HomePhone
        End Get
        Set(ByVal Value As String)
            If _HomePhone <> Value Then
                Me.ValueChanged("HomePhone", _HomePhone, Value)
                _HomePhone = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent HomePhoneChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "IdentifyingCharacteristics" field changes.</summary>
    Public Event IdentifyingCharacteristicsChanged As System.EventHandler

    ''' <summary>
    ''' IdentifyingCharacteristics is limited to 255 only by its declared metadata, like Comments.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="IdentifyingCharacteristics", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="IdentifyingCharacteristics")> _
    Public Overridable Property IdentifyingCharacteristics() As String
        Get
            Return _IdentifyingCharacteristics
        End Get
        Set(ByVal Value As String)
            If _IdentifyingCharacteristics <> Value Then
                Me.ValueChanged("IdentifyingCharacteristics", _IdentifyingCharacteristics, Value)
                _IdentifyingCharacteristics = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent IdentifyingCharacteristicsChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "ImportErrors" field changes.</summary>
    Public Event ImportErrorsChanged As System.EventHandler

    ''' <summary>
    ''' ImportErrors is an ordinary column here. Assigning it goes through ValueChanged and raises
    ''' ImportErrorsChanged the same way as any other field.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="ImportErrors", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ImportErrors")> _
    Public Overridable Property ImportErrors() As String
        Get
            Return _ImportErrors
        End Get
        Set(ByVal Value As String)
            If _ImportErrors <> Value Then
                Me.ValueChanged("ImportErrors", _ImportErrors, Value)
                _ImportErrors = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent ImportErrorsChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "JailPartyReferenceNumber" field changes.</summary>
    Public Event JailPartyReferenceNumberChanged As System.EventHandler

    ''' <summary>
    ''' JailPartyReferenceNumber and JailReferenceNumber are separate varchar columns with separate
    ''' events.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="JailPartyReferenceNumber", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="JailPartyReferenceNumber")> _
    Public Overridable Property JailPartyReferenceNumber() As String
        Get
            Return _JailPartyReferenceNumber
        End Get
        Set(ByVal Value As String)
            If _JailPartyReferenceNumber <> Value Then
                Me.ValueChanged("JailPartyReferenceNumber", _JailPartyReferenceNumber, Value)
                _JailPartyReferenceNumber = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent JailPartyReferenceNumberChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "JailReferenceNumber" field changes.</summary>
    Public Event JailReferenceNumberChanged As System.EventHandler

    ''' <summary>
    ''' JailReferenceNumber is a string column, unrelated to the integer key JailBookingID.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="JailReferenceNumber", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="JailReferenceNumber")> _
    Public Overridable Property JailReferenceNumber() As String
        Get
            Return _JailReferenceNumber
        End Get
        Set(ByVal Value As String)
            If _JailReferenceNumber <> Value Then
                Me.ValueChanged("JailReferenceNumber", _JailReferenceNumber, Value)
                _JailReferenceNumber = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent JailReferenceNumberChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "JurisdictionNumber" field changes.</summary>
    Public Event JurisdictionNumberChanged As System.EventHandler

    ''' <summary>
    ''' JurisdictionNumber is stored as text despite its name, so leading zeros are preserved.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="JurisdictionNumber", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="JurisdictionNumber")> _
    Public Overridable Property JurisdictionNumber() As String
        Get
            Return _JurisdictionNumber
        End Get
        Set(ByVal Value As String)
            If _JurisdictionNumber <> Value Then
                Me.ValueChanged("JurisdictionNumber", _JurisdictionNumber, Value)
                _JurisdictionNumber = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent JurisdictionNumberChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Juvenile" field changes.</summary>
    Public Event JuvenileChanged As System.EventHandler

    ''' <summary>
    ''' Juvenile is a bit column with the same flip-only behaviour as CreatePendingCase and Sealed.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Boolean, PrimaryKey:=False, Description:="Juvenile", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Juvenile")> _
    Public Overridable Property Juvenile() As Boolean
        Get
            Return _Juvenile
        End Get
        Set(ByVal Value As Boolean)
            If _Juvenile <> Value Then
                Me.ValueChanged("Juvenile", _Juvenile, Value)
                _Juvenile = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent JuvenileChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "LastName" field changes.</summary>
    Public Event LastNameChanged As System.EventHandler

    ''' <summary>
    ''' LastName follows the standard setter; assigning Nothing over "" is ignored.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="LastName", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LastName")> _
    Public Overridable Property LastName() As String
        Get
            Return _LastName
        End Get
        Set(ByVal Value As String)
            If _LastName <> Value Then
                Me.ValueChanged("LastName", _LastName, Value)
                _LastName = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent LastNameChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "MiddleName" field changes.</summary>
    Public Event MiddleNameChanged As System.EventHandler

    ''' <summary>
    ''' MiddleName follows the standard setter.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="MiddleName", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="MiddleName")> _
    Public Overridable Property MiddleName() As String
        Get
            Return _MiddleName
        End Get
        Set(ByVal Value As String)
            If _MiddleName <> Value Then
                Me.ValueChanged("MiddleName", _MiddleName, Value)
                _MiddleName = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent MiddleNameChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "NameRefNumber" field changes.</summary>
    Public Event NameRefNumberChanged As System.EventHandler

    ''' <summary>
    ''' NameRefNumber is text and is not tied to PartyID by any code here.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="NameRefNumber", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="NameRefNumber")> _
    Public Overridable Property NameRefNumber() As String
        Get
            Return _NameRefNumber
        End Get
        Set(ByVal Value As String)
            If _NameRefNumber <> Value Then
                Me.ValueChanged("NameRefNumber", _NameRefNumber, Value)
                _NameRefNumber = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent NameRefNumberChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Obts" field changes.</summary>
    Public Event ObtsChanged As System.EventHandler

    ''' <summary>
    ''' Every DBColumn in this class sets OBTS:=False, including the one on the Obts column itself.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="Obts", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Obts")> _
    Public Overridable Property Obts() As String
        Get
            Return _Obts
        End Get
        Set(ByVal Value As String)
            If _Obts <> Value Then
                Me.ValueChanged("Obts", _Obts, Value)
                _Obts = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent ObtsChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PartyID" field changes.</summary>
    Public Event PartyIDChanged As System.EventHandler

    ''' <summary>
    ''' PartyID is an Int32 column starting at 0, with the same integer guard as CaseID.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="PartyID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PartyID")> _
    Public Overridable Property PartyID() As Integer
        Get
            Return _PartyID
        End Get
        Set(ByVal Value As Integer)
            If _PartyID <> Value Then
                Me.ValueChanged("PartyID", _PartyID, Value)
                _PartyID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PartyIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Phone" field changes.</summary>
    Public Event PhoneChanged As System.EventHandler

    ''' <summary>
    ''' Phone is independent of PhoneType; changing one raises only its own event.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="Phone", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Phone")> _
    Public Overridable Property Phone() As String
        Get
            Return _Phone
        End Get
        Set(ByVal Value As String)
            If _Phone <> Value Then
                Me.ValueChanged("Phone", _Phone, Value)
                _Phone = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PhoneChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PhoneType" field changes.</summary>
    Public Event PhoneTypeChanged As System.EventHandler

    ''' <summary>
    ''' PhoneType is free text, and no code here checks it against Phone.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="PhoneType", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PhoneType")> _
    Public Overridable Property PhoneType() As String
        Get
            Return _PhoneType
        End Get
        Set(ByVal Value As String)
            If _PhoneType <> Value Then
                Me.ValueChanged("PhoneType", _PhoneType, Value)
                _PhoneType = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PhoneTypeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Race" field changes.</summary>
    Public Event RaceChanged As System.EventHandler

    ''' <summary>
    ''' Race is free text with the standard string setter.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="Race", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Race")> _
    Public Overridable Property Race() As String
        Get
            Return _Race
        End Get
        Set(ByVal Value As String)
            If _Race <> Value Then
                Me.ValueChanged("Race", _Race, Value)
                _Race = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent RaceChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "SSN" field changes.</summary>
    Public Event SSNChanged As System.EventHandler

    ''' <summary>
    ''' SSN is a varchar(255) stored as given. The setter applies no formatting or masking.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="SSN", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SSN")> _
    Public Overridable Property SSN() As String
        Get
            Return _SSN
        End Get
        Set(ByVal Value As String)
            If _SSN <> Value Then
                Me.ValueChanged("SSN", _SSN, Value)
                _SSN = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent SSNChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Sealed" field changes.</summary>
    Public Event SealedChanged As System.EventHandler

    ''' <summary>
    ''' Sealed is a bit column. Flipping it records the change and raises SealedChanged like any
    ''' other field; nothing else in this class reads it.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Boolean, PrimaryKey:=False, Description:="Sealed", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Sealed")> _
    Public Overridable Property Sealed() As Boolean
        Get
            Return _Sealed
        End Get
        Set(ByVal Value As Boolean)
            If _Sealed <> Value Then
                Me.ValueChanged("Sealed", _Sealed, Value)
                _Sealed = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent SealedChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "State" field changes.</summary>
    Public Event StateChanged As System.EventHandler

    ''' <summary>
    ''' This State is the address column, distinct from DriversLicenseState.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="State", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="State")> _
    Public Overridable Property State() As String
        Get
            Return _State
        End Get
        Set(ByVal Value As String)
            If _State <> Value Then
                Me.ValueChanged("State", _State, Value)
                _State = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent StateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "SuffixName" field changes.</summary>
    Public Event SuffixNameChanged As System.EventHandler

    ''' <summary>
    ''' SuffixName follows the standard string setter.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="SuffixName", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SuffixName")> _
    Public Overridable Property SuffixName() As String
        Get
            Return _SuffixName
        End Get
        Set(ByVal Value As String)
            If _SuffixName <> Value Then
                Me.ValueChanged("SuffixName", _SuffixName, Value)
                _SuffixName = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent SuffixNameChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Weight" field changes.</summary>
    Public Event WeightChanged As System.EventHandler

    ''' <summary>
    ''' Weight is held as text, like Height, with no unit handling.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="Weight", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Weight")> _
    Public Overridable Property Weight() As String
        Get
            Return _Weight
        End Get
        Set(ByVal Value As String)
            If _Weight <> Value Then
                Me.ValueChanged("Weight", _Weight, Value)
                _Weight = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent WeightChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "WorkPhone" field changes.</summary>
    Public Event WorkPhoneChanged As System.EventHandler

    ''' <summary>
    ''' WorkPhone is an independent varchar(255).
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="WorkPhone", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="WorkPhone")> _
    Public Overridable Property WorkPhone() As String
        Get
            Return _WorkPhone
        End Get
        Set(ByVal Value As String)
            If _WorkPhone <> Value Then
                Me.ValueChanged("WorkPhone", _WorkPhone, Value)
                _WorkPhone = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent WorkPhoneChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "ZipCode" field changes.</summary>
    Public Event ZipCodeChanged As System.EventHandler

    ''' <summary>
    ''' ZipCode is kept as a string, so leading zeros survive.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="ZipCode", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ZipCode")> _
    Public Overridable Property ZipCode() As String
        Get
            Return _ZipCode
        End Get
        Set(ByVal Value As String)
            If _ZipCode <> Value Then
                Me.ValueChanged("ZipCode", _ZipCode, Value)
                _ZipCode = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent ZipCodeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "prefixName" field changes.</summary>
    Public Event prefixNameChanged As System.EventHandler

    ''' <summary>
    ''' The lower-case name is used as-is for the property, the event and the DBColumn ColumnName,
    ''' so any code that looks it up by name must match that casing.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="prefixName", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="prefixName")> _
    Public Overridable Property prefixName() As String
        Get
            Return _prefixName
        End Get
        Set(ByVal Value As String)
            If _prefixName <> Value Then
                Me.ValueChanged("prefixName", _prefixName, Value)
                _prefixName = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent prefixNameChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "AcceptedDate" field changes.</summary>
    Public Event AcceptedDateChanged As System.EventHandler

    ''' <summary>
    ''' AcceptedDate starts at Date.MinValue and compares by ticks, like the other Date fields.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="AcceptedDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="AcceptedDate")> _
    Public Overridable Property AcceptedDate() As Date
        Get
            Return _AcceptedDate
        End Get
        Set(ByVal Value As Date)
            If _AcceptedDate <> Value Then
                Me.ValueChanged("AcceptedDate", _AcceptedDate, Value)
                _AcceptedDate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent AcceptedDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

#Region " Foreign Key Child Collections "

    ''' <summary>
    ''' Cache for the lazily loaded charge rows. Nothing means not yet built, or that a previous
    ''' load failed.
    ''' </summary>
    Protected _FKT_JailBookingCharges As cJailBookingCharges = Nothing

    ''' <summary>
    ''' The attribute ties tblJailBookingCharge.JailBookingID to this table's JailBookingID and sets
    ''' CascadeSave:=True.
    ''' </summary>
    <ForeignKeyTable("tblJailBookingCharge", "JailBookingID", "tblJailBooking", "JailBookingID", CascadeSave:=True), _
     DescriptionAttribute("Returns the rows whose JailBookingID is this row's JailBookingID"), CategoryAttribute("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property JailBookingCharges() As cJailBookingCharges
        Get
            ' The collection is built on first access only. Later reads return the cached instance
            ' without touching the database.
            If _FKT_JailBookingCharges Is Nothing Then
                ' Constructed with the per-instance _DB_ and _GlobalClass fields. When this row
                ' relies on the shared globals, _GlobalClass is Nothing here.
                _FKT_JailBookingCharges = New cJailBookingCharges(_DB_, _GlobalClass)
                ' An unsaved row (ID 0) or a non-positive ID gets an empty collection with no
                ' query. That collection is still cached, so it stays empty on later reads.
                If Me.ID > 0 Then
                    ' Only the column list and table name are concatenated into the SQL; the key
                    ' is bound as a parameter. WITH (NOLOCK) reads without shared locks, so the
                    ' result can include uncommitted rows.
                    Dim strCommandText As String = "SELECT " + _FKT_JailBookingCharges.GetCSVListofDBFields() + " FROM " + _FKT_JailBookingCharges.GetTableName() + " WITH (NOLOCK) WHERE JailBookingID = @JailBookingID"
                    ' The command comes from MyBase._DB, while the collection itself was
                    ' constructed with _DB_.
                    Dim dbCmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(strCommandText)
                    ' The parameter is bound from _JailBookingID, the same field that ID returns.
                    dbCmd.Parameters.Add(MyBase._DB.Param("@JailBookingID", _JailBookingID))
                    Try
                        ' Load runs inside the Try so that a failure can clear the cache before
                        ' the exception leaves the getter.
                        _FKT_JailBookingCharges.Load(dbCmd)
                    Catch
                        ' Resetting to Nothing makes the next access retry the query instead of
                        ' returning a partly filled collection. The exception is then rethrown
                        ' unchanged.
                        _FKT_JailBookingCharges = Nothing
                        Throw
                    Finally
                        ' The command is disposed whether Load succeeds or throws.
                        dbCmd.Dispose()
                    End Try
                End If
                ' Runs outside the Try, so both the loaded collection and the empty one for an
                ' unsaved row get this row as their parent.
                _FKT_JailBookingCharges.ParentItem = Me
                ' Called once per built collection, after ParentItem is set.
                InitChildClass(_FKT_JailBookingCharges)
            End If
            ' Example: reading this while ID is 0 caches an empty collection. If ID later becomes
            ' 42, this still returns that empty instance rather than querying the charges for row
            ' 42, because the field is no longer Nothing.
            Return _FKT_JailBookingCharges
        End Get
    End Property

    ''' <summary>
    ''' Cache for the document rows, with the same Nothing-means-unloaded rule as the charges cache.
    ''' </summary>
    Protected _FKT_JailBookingDocuments As cJailBookingDocuments = Nothing

    ''' <summary>
    ''' Links tblJailBookingDocument.JailBookingID to this row's key, with CascadeSave:=True.
    ''' </summary>
    <ForeignKeyTable("tblJailBookingDocument", "JailBookingID", "tblJailBooking", "JailBookingID", CascadeSave:=True), _
     DescriptionAttribute("Returns the rows whose JailBookingID is this row's JailBookingID"), CategoryAttribute("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property JailBookingDocuments() As cJailBookingDocuments
        Get
            ' Only the first access loads. Changing JailBookingID afterwards does not refresh this
            ' collection.
            If _FKT_JailBookingDocuments Is Nothing Then
                _FKT_JailBookingDocuments = New cJailBookingDocuments(_DB_, _GlobalClass)
                ' For ID 0 or below, the documents collection stays empty and no command is
                ' created.
                If Me.ID > 0 Then
                    ' Same query shape as for the charges: the column list and table come from the
                    ' collection, and the key from @JailBookingID.
                    Dim strCommandText As String = "SELECT " + _FKT_JailBookingDocuments.GetCSVListofDBFields() + " FROM " + _FKT_JailBookingDocuments.GetTableName() + " WITH (NOLOCK) WHERE JailBookingID = @JailBookingID"
                    Dim dbCmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(strCommandText)
                    dbCmd.Parameters.Add(MyBase._DB.Param("@JailBookingID", _JailBookingID))
                    Try
                        _FKT_JailBookingDocuments.Load(dbCmd)
                    Catch
                        ' A failed load leaves the cache at Nothing, so a caller that catches the
                        ' exception can read the property again to retry.
                        _FKT_JailBookingDocuments = Nothing
                        Throw
                    Finally
                        ' The command is released on both the success and the failure path.
                        dbCmd.Dispose()
                    End Try
                End If
                ' The parent link is set even when no query ran.
                _FKT_JailBookingDocuments.ParentItem = Me
                InitChildClass(_FKT_JailBookingDocuments)
            End If
            Return _FKT_JailBookingDocuments
        End Get
    End Property

    ''' <summary>
    ''' Cache for the party-image rows, following the same lazy pattern as the two caches above.
    ''' </summary>
    Protected _FKT_JailBookingPartyImages As cJailBookingPartyImages = Nothing

    ''' <summary>
    ''' Links tblJailBookingPartyImage.JailBookingID to this row's key, with CascadeSave:=True.
    ''' </summary>
    <ForeignKeyTable("tblJailBookingPartyImage", "JailBookingID", "tblJailBooking", "JailBookingID", CascadeSave:=True), _
     DescriptionAttribute("Returns the rows whose JailBookingID is this row's JailBookingID"), CategoryAttribute("ForeignKeyChildProperty")> _
    Public Overridable ReadOnly Property JailBookingPartyImages() As cJailBookingPartyImages
        Get
            If _FKT_JailBookingPartyImages Is Nothing Then
                _FKT_JailBookingPartyImages = New cJailBookingPartyImages(_DB_, _GlobalClass)
                ' Skips the query for unsaved rows, exactly as the other two getters do.
                If Me.ID > 0 Then
                    ' The command text is built fresh on each first load from the collection's own
                    ' field list and table name.
                    Dim strCommandText As String = "SELECT " + _FKT_JailBookingPartyImages.GetCSVListofDBFields() + " FROM " + _FKT_JailBookingPartyImages.GetTableName() + " WITH (NOLOCK) WHERE JailBookingID = @JailBookingID"
                    Dim dbCmd As System.Data.Common.DbCommand = MyBase._DB.GetCommand(strCommandText)
                    dbCmd.Parameters.Add(MyBase._DB.Param("@JailBookingID", _JailBookingID))
                    Try
                        _FKT_JailBookingPartyImages.Load(dbCmd)
                    Catch
                        ' Clearing the cache before the rethrow keeps a broken load from being
                        ' served on the next read.
                        _FKT_JailBookingPartyImages = Nothing
                        Throw
                    Finally
                        dbCmd.Dispose()
                    End Try
                End If
                ' Parent and child initialisation happen only after a successful load, or directly
                ' when the row has no ID yet.
                _FKT_JailBookingPartyImages.ParentItem = Me
                InitChildClass(_FKT_JailBookingPartyImages)
            End If
            Return _FKT_JailBookingPartyImages
        End Get
    End Property

#End Region

    ''' <summary>
    ''' The base Dispose runs first, and then this row's references are dropped. The child
    ''' collections are released here, not disposed. If a getter runs after this, it finds its field
    ''' Nothing and builds a fresh collection.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _FKT_JailBookingCharges = Nothing
        _FKT_JailBookingDocuments = Nothing
        _FKT_JailBookingPartyImages = Nothing
        ' Once cleared, GlobalClass falls back to GlobalsShared for any later call.
        _GlobalClass = Nothing
    End Sub

End Class
