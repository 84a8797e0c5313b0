Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo

''' <summary>
''' Columns of tblJailBookingParty (the other parties of a jail booking), in the style of the other generated table pieces: each column has a field, a change event and a DBColumn property.
''' </summary>
Partial Public MustInherit Class cBaseJailBookingParty

    ''' <summary>
    ''' Holds one row of the jail booking party table in protected backing fields. Each field is
    ''' exposed through an overridable property whose setter does nothing unless the new value
    ''' differs from the stored one. For string columns the setter then rejects anything over 255
    ''' characters, passes the column name with the old and new values to ValueChanged, stores the
    ''' value, and raises the column's own event unless _bSuppressDirty is set. The DBColumn
    ''' attributes record the column name, DbType, native SQL type and size for each property.
    ''' Fields start at 0, String.Empty or Date.MinValue, so a fresh object holds no Nothing until a
    ''' caller assigns one.
    ''' </summary>
    Protected _JailBookingID As Integer = 0
    ''' <summary>
    ''' Starts at 0 like _JailBookingID, so assigning 0 to a fresh object is not seen as a change
    ''' and raises nothing.
    ''' </summary>
    Protected _PartyID As Integer = 0
    ''' <summary>
    ''' The lower-case spelling is kept identical in the property name, the ValueChanged key and the
    ''' DBColumn ColumnName, so renaming one without the others would put them out of step.
    ''' </summary>
    Protected _prefixName As String = String.Empty
    Protected _FirstName As String = String.Empty
    Protected _MiddleName As String = String.Empty
    Protected _LastName As String = String.Empty
    Protected _SuffixName As String = String.Empty
    Protected _AliasName As String = String.Empty
    Protected _AddressType As String = String.Empty
    Protected _Address1 As String = String.Empty
    Protected _Address2 As String = String.Empty
    Protected _City As String = String.Empty
    Protected _State As String = String.Empty
    Protected _ZipCode As String = String.Empty
    Protected _Country As String = String.Empty
    ''' <summary>
    ''' Date.MinValue is the "no value" starting point; because the setter compares against it,
    ''' assigning Date.MinValue to a fresh object is a no-op.
    ''' </summary>
    Protected _DateOfBirth As Date = Date.MinValue
    Protected _PhoneType As String = String.Empty
    Protected _Phone As String = String.Empty
    Protected _Email As String = String.Empty
    Protected _Race As String = String.Empty
    Protected _Gender As String = String.Empty
    Protected _Height As String = String.Empty
    Protected _Weight As String = String.Empty
    Protected _HairColor As String = String.Empty
    Protected _EyeColor As String = String.Empty
    Protected _IdentifyingCharacteristics As String = String.Empty
    Protected _Comments As String = String.Empty
    Protected _DriversLicenseNumber As String = String.Empty
    Protected _DriversLicenseState As String = String.Empty
    ''' <summary>
    ''' Stored as text, not a number: the setter applies only the 255-character limit, so a value
    ''' such as "2027" is never checked as a year.
    ''' </summary>
    Protected _DriversLicenseExpYear As String = String.Empty
    Protected _DriversLicenseClass As String = String.Empty
    ''' <summary>
    ''' Plain string like the other columns; this class applies no formatting or masking, only the
    ''' shared length limit.
    ''' </summary>
    Protected _SSN As String = String.Empty
    Protected _HomePhone As String = String.Empty
    Protected _WorkPhone As String = String.Empty
    Protected _CellPhone As String = String.Empty
    Protected _JailReferenceNumber As String = String.Empty
    Protected _JailPartyReferenceNumber As String = String.Empty
    Protected _PartyType As String = String.Empty

    ''' <summary>Event fired when the value in the "JailBookingID" field changes.</summary>
    Public Event JailBookingIDChanged As System.EventHandler

    ''' <summary>
    ''' CategoryAttribute groups the property under "Database Fields" in a property grid. MaxLength
    ''' 4 here is the byte size of an int column, not a digit count.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="JailBookingID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="JailBookingID")> _
    Public Overridable Property JailBookingID() As Integer
        Get
            ' Returns the backing field as it stands; there is no lazy loading or conversion on
            ' read.
            Return _JailBookingID
        End Get
        Set(ByVal Value As Integer)
            ' Assigning the value already held (for example 5 over 5) skips everything below: no
            ' ValueChanged call and no event.
            If _JailBookingID <> Value Then
                ' Called before the assignment so the old value is still in the field and can be
                ' passed alongside the new one; the name string is the same text as ColumnName in
                ' the attribute above.
                Me.ValueChanged("JailBookingID", _JailBookingID, Value)
                ' The store happens whether or not _bSuppressDirty is set; that flag only gates
                ' the event below.
                _JailBookingID = Value
                If Not Me._bSuppressDirty Then
                    ' Raised after the store, so a handler that reads JailBookingID sees the new
                    ' value.
                    RaiseEvent JailBookingIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PartyID" field changes.</summary>
    Public Event PartyIDChanged As System.EventHandler

    ''' <summary>
    ''' Like every column in this class, PrimaryKey is False, so no property here is flagged as the
    ''' table's key.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="PartyID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PartyID")> _
    Public Overridable Property PartyID() As Integer
        Get
            Return _PartyID
        End Get
        Set(ByVal Value As Integer)
            ' Integer comparison is exact; moving from the default 0 to, say, 12 passes this test
            ' and reaches ValueChanged.
            If _PartyID <> Value Then
                Me.ValueChanged("PartyID", _PartyID, Value)
                _PartyID = Value
                ' With _bSuppressDirty set, the value and the ValueChanged call still go through
                ' but PartyIDChanged listeners hear nothing.
                If Not Me._bSuppressDirty Then
                    RaiseEvent PartyIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "prefixName" field changes.</summary>
    Public Event prefixNameChanged As System.EventHandler

    ''' <summary>
    ''' DbType.AnsiString corresponds to the varchar native type. The MaxLength 255 here and the
    ''' literal 255 in the setter are separate copies, so a size change has to touch both.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="prefixName", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="prefixName")> _
    Public Overridable Property prefixName() As String
        Get
            Return _prefixName
        End Get
        Set(ByVal Value As String)
            ' Visual Basic string comparison treats Nothing and "" as equal. Assigning Nothing
            ' over the initial "" is therefore a no-op, and the field stays "".
            If _prefixName <> Value Then
                ' AndAlso skips Length when Value is Nothing, so Nothing never throws. A
                ' 255-character value passes and a 256-character value throws before any state
                ' changes. Inside a setter GetCurrentMethod.Name yields "set_prefixName", which is
                ' what the exception receives along with the table name.
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("prefixName", _prefixName, Value)
                ' Reached only after the length check, so the field can never hold more than 255
                ' characters through this setter.
                _prefixName = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent prefixNameChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "FirstName" field changes.</summary>
    Public Event FirstNameChanged As System.EventHandler

    ''' <summary>
    ''' Overridable: a subclass that overrides this property without calling the base setter would
    ''' bypass the length check, ValueChanged and the event.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="FirstName", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FirstName")> _
    Public Overridable Property FirstName() As String
        Get
            Return _FirstName
        End Get
        Set(ByVal Value As String)
            ' Under Option Compare Binary, the Visual Basic default, "ann" and "Ann" differ, so a
            ' case-only edit counts as a change.
            If _FirstName <> Value Then
                ' Throwing here, ahead of ValueChanged, means a rejected value is never reported
                ' to change tracking and the old value stays in place.
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ' Receives the old and new values in that order while the field still holds the
                ' old one.
                Me.ValueChanged("FirstName", _FirstName, Value)
                _FirstName = Value
                If Not Me._bSuppressDirty Then
                    ' The event carries EventArgs.Empty; a handler must read FirstName itself to
                    ' learn the new value.
                    RaiseEvent FirstNameChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "MiddleName" field changes.</summary>
    Public Event MiddleNameChanged As System.EventHandler

    ''' <summary>
    ''' Same varchar(255) mapping as the other name columns.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="MiddleName", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="MiddleName")> _
    Public Overridable Property MiddleName() As String
        Get
            Return _MiddleName
        End Get
        Set(ByVal Value As String)
            ' A value that differs only by trailing spaces is still a different string, so "Lee "
            ' over "Lee" counts as a change.
            If _MiddleName <> Value Then
                ' The exception receives the rejected value itself, 255 as the limit, the table
                ' name and "set_MiddleName".
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("MiddleName", _MiddleName, Value)
                _MiddleName = Value
                ' When _bSuppressDirty is False the event fires once per real change, never on a
                ' repeated identical assignment.
                If Not Me._bSuppressDirty Then
                    RaiseEvent MiddleNameChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "LastName" field changes.</summary>
    Public Event LastNameChanged As System.EventHandler

    ''' <summary>
    ''' The attribute's DefaultValue is "", matching the String.Empty the backing field starts with.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="LastName", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LastName")> _
    Public Overridable Property LastName() As String
        Get
            Return _LastName
        End Get
        Set(ByVal Value As String)
            ' Assigning "" over a non-empty last name is a real change and is tracked like any
            ' other value.
            If _LastName <> Value Then
                ' Length counts characters, so 255 multi-byte characters still pass this check.
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ' If ValueChanged throws, the field keeps its old value and no event is raised,
                ' because both steps come after it.
                Me.ValueChanged("LastName", _LastName, Value)
                _LastName = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent LastNameChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "SuffixName" field changes.</summary>
    Public Event SuffixNameChanged As System.EventHandler

    ''' <summary>
    ''' Mapped like the other name parts, as a varchar of up to 255 characters.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="SuffixName", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SuffixName")> _
    Public Overridable Property SuffixName() As String
        Get
            Return _SuffixName
        End Get
        Set(ByVal Value As String)
            ' Assigning Nothing over a stored suffix such as "Jr" is a change: the field becomes
            ' Nothing and Nothing is what ValueChanged receives as the new value.
            If _SuffixName <> Value Then
                ' Over-long input is rejected outright, never cut down to 255 characters.
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("SuffixName", _SuffixName, Value)
                _SuffixName = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent SuffixNameChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "AliasName" field changes.</summary>
    Public Event AliasNameChanged As System.EventHandler

    ''' <summary>
    ''' Carries its own change event, so listeners can follow alias edits apart from the other name
    ''' fields.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="AliasName", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AliasName")> _
    Public Overridable Property AliasName() As String
        Get
            Return _AliasName
        End Get
        Set(ByVal Value As String)
            ' Nothing compared with "" is equal here, so clearing an already empty alias with
            ' Nothing raises nothing.
            If _AliasName <> Value Then
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("AliasName", _AliasName, Value)
                _AliasName = Value
                ' The suppress flag is read on every set, so toggling it between assignments
                ' changes which ones raise AliasNameChanged.
                If Not Me._bSuppressDirty Then
                    RaiseEvent AliasNameChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "AddressType" field changes.</summary>
    Public Event AddressTypeChanged As System.EventHandler

    ''' <summary>
    ''' A varchar(255) like the address columns that follow; nothing here limits it to a fixed list
    ''' of types.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="AddressType", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AddressType")> _
    Public Overridable Property AddressType() As String
        Get
            Return _AddressType
        End Get
        Set(ByVal Value As String)
            If _AddressType <> Value Then
                ' Whether the text names a known address type is not checked; only length is
                ' enforced.
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("AddressType", _AddressType, Value)
                _AddressType = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent AddressTypeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Address1" field changes.</summary>
    Public Event Address1Changed As System.EventHandler

    ''' <summary>
    ''' Address1 and Address2 are separate columns with separate events and tracking entries.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Address1", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Address1")> _
    Public Overridable Property Address1() As String
        Get
            Return _Address1
        End Get
        Set(ByVal Value As String)
            If _Address1 <> Value Then
                ' For a 300-character street line the throw happens here, and _Address1 keeps its
                ' previous value.
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("Address1", _Address1, Value)
                _Address1 = Value
                ' Listeners of Address1Changed are not told about Address2 edits; each column
                ' raises only its own event.
                If Not Me._bSuppressDirty Then
                    RaiseEvent Address1Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Address2" field changes.</summary>
    Public Event Address2Changed As System.EventHandler

    ''' <summary>
    ''' Mapped exactly like Address1.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Address2", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Address2")> _
    Public Overridable Property Address2() As String
        Get
            Return _Address2
        End Get
        Set(ByVal Value As String)
            ' Clearing the second line from "Apt 4" to "" is a real change and goes through
            ' tracking.
            If _Address2 <> Value Then
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("Address2", _Address2, Value)
                _Address2 = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent Address2Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "City" field changes.</summary>
    Public Event CityChanged As System.EventHandler

    ''' <summary>
    ''' Stored as free text; no lookup or casing is applied to city names.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="City", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="City")> _
    Public Overridable Property City() As String
        Get
            Return _City
        End Get
        Set(ByVal Value As String)
            ' A value equal to the stored one, such as re-entering the same city, leaves tracking
            ' and listeners untouched.
            If _City <> Value Then
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("City", _City, Value)
                _City = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CityChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "State" field changes.</summary>
    Public Event StateChanged As System.EventHandler

    ''' <summary>
    ''' Despite the short values such a column usually holds, it is mapped as varchar(255) and
    ''' checked against 255 like every other string here.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="State", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="State")> _
    Public Overridable Property State() As String
        Get
            Return _State
        End Get
        Set(ByVal Value As String)
            ' A case-only change such as "tx" to "TX" passes this test under binary comparison and
            ' is tracked.
            If _State <> Value Then
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("State", _State, Value)
                _State = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent StateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "ZipCode" field changes.</summary>
    Public Event ZipCodeChanged As System.EventHandler

    ''' <summary>
    ''' Kept as a string, so a leading zero such as in "02134" is preserved.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="ZipCode", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ZipCode")> _
    Public Overridable Property ZipCode() As String
        Get
            Return _ZipCode
        End Get
        Set(ByVal Value As String)
            If _ZipCode <> Value Then
                ' No digit or pattern check is made; any text up to 255 characters is accepted.
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("ZipCode", _ZipCode, Value)
                _ZipCode = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent ZipCodeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Country" field changes.</summary>
    Public Event CountryChanged As System.EventHandler

    ''' <summary>
    ''' Defaults to String.Empty, not to any country, until a value is assigned.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Country", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Country")> _
    Public Overridable Property Country() As String
        Get
            Return _Country
        End Get
        Set(ByVal Value As String)
            ' An unchanged country skips ValueChanged, so no tracking entry is created for it.
            If _Country <> Value Then
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("Country", _Country, Value)
                _Country = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CountryChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "DateOfBirth" field changes.</summary>
    Public Event DateOfBirthChanged As System.EventHandler

    ''' <summary>
    ''' DbType.DateTime maps to the datetime native type; MaxLength 8 is its byte size. This setter
    ''' has no length check.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="DateOfBirth", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DateOfBirth")> _
    Public Overridable Property DateOfBirth() As Date
        Get
            Return _DateOfBirth
        End Get
        Set(ByVal Value As Date)
            ' Date comparison includes the time part, so the same day with a different time of day
            ' counts as a change.
            If _DateOfBirth <> Value Then
                ' Receives Date.MinValue as the old value the first time a real birth date is set
                ' on a fresh object.
                Me.ValueChanged("DateOfBirth", _DateOfBirth, Value)
                _DateOfBirth = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent DateOfBirthChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PhoneType" field changes.</summary>
    Public Event PhoneTypeChanged As System.EventHandler

    ''' <summary>
    ''' The phone type column is a separate varchar(255) from the phone number columns that follow.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="PhoneType", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PhoneType")> _
    Public Overridable Property PhoneType() As String
        Get
            Return _PhoneType
        End Get
        Set(ByVal Value As String)
            ' Nothing compared with the empty default counts as equal, so this setter cannot turn
            ' the initial "" into Nothing.
            If _PhoneType <> Value Then
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("PhoneType", _PhoneType, Value)
                _PhoneType = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PhoneTypeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Phone" field changes.</summary>
    Public Event PhoneChanged As System.EventHandler

    ''' <summary>
    ''' A single phone column alongside the separate HomePhone, WorkPhone and CellPhone columns
    ''' below; the class never copies values between them.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Phone", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Phone")> _
    Public Overridable Property Phone() As String
        Get
            Return _Phone
        End Get
        Set(ByVal Value As String)
            ' The number is compared as text, so "555-0100" and "5550100" count as different
            ' values.
            If _Phone <> Value Then
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("Phone", _Phone, Value)
                _Phone = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PhoneChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Email" field changes.</summary>
    Public Event EmailChanged As System.EventHandler

    ''' <summary>
    ''' Stored as entered; the class does no format check beyond the 255-character limit.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Email", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Email")> _
    Public Overridable Property Email() As String
        Get
            Return _Email
        End Get
        Set(ByVal Value As String)
            If _Email <> Value Then
                ' An address of exactly 255 characters is accepted, while one of 256 throws here.
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("Email", _Email, Value)
                _Email = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent EmailChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Race" field changes.</summary>
    Public Event RaceChanged As System.EventHandler

    ''' <summary>
    ''' Free text mapped to varchar(255), like the other descriptive columns.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Race", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Race")> _
    Public Overridable Property Race() As String
        Get
            Return _Race
        End Get
        Set(ByVal Value As String)
            ' Resetting the same value, for example when a form writes back unchanged fields,
            ' raises nothing.
            If _Race <> Value Then
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("Race", _Race, Value)
                _Race = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent RaceChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Gender" field changes.</summary>
    Public Event GenderChanged As System.EventHandler

    ''' <summary>
    ''' Free text of up to 255 characters; no list of allowed values is enforced here.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Gender", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Gender")> _
    Public Overridable Property Gender() As String
        Get
            Return _Gender
        End Get
        Set(ByVal Value As String)
            ' A case-only edit such as "m" to "M" is a change under binary comparison.
            If _Gender <> Value Then
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("Gender", _Gender, Value)
                _Gender = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent GenderChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Height" field changes.</summary>
    Public Event HeightChanged As System.EventHandler

    ''' <summary>
    ''' Kept as text, so mixed forms such as feet and inches are stored exactly as given.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Height", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Height")> _
    Public Overridable Property Height() As String
        Get
            Return _Height
        End Get
        Set(ByVal Value As String)
            If _Height <> Value Then
                ' No numeric parsing happens, so only the length can make this assignment fail.
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("Height", _Height, Value)
                _Height = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent HeightChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Weight" field changes.</summary>
    Public Event WeightChanged As System.EventHandler

    ''' <summary>
    ''' Stored as text, like Height, rather than as a number.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Weight", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Weight")> _
    Public Overridable Property Weight() As String
        Get
            Return _Weight
        End Get
        Set(ByVal Value As String)
            If _Weight <> Value Then
                ' The property name passed to the exception is "set_Weight", the compiled name of
                ' this setter.
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("Weight", _Weight, Value)
                _Weight = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent WeightChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "HairColor" field changes.</summary>
    Public Event HairColorChanged As System.EventHandler

    ''' <summary>
    ''' A descriptive varchar(255) like EyeColor below.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="HairColor", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="HairColor")> _
    Public Overridable Property HairColor() As String
        Get
            Return _HairColor
        End Get
        Set(ByVal Value As String)
            ' Only a differing value reaches the length check; an identical over-long value is
            ' impossible because the field could never have stored one.
            If _HairColor <> Value Then
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("HairColor", _HairColor, Value)
                _HairColor = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent HairColorChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "EyeColor" field changes.</summary>
    Public Event EyeColorChanged As System.EventHandler

    ''' <summary>
    ''' Same mapping and rules as HairColor, with its own event.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="EyeColor", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="EyeColor")> _
    Public Overridable Property EyeColor() As String
        Get
            Return _EyeColor
        End Get
        Set(ByVal Value As String)
            If _EyeColor <> Value Then
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("EyeColor", _EyeColor, Value)
                _EyeColor = Value
                If Not Me._bSuppressDirty Then
                    ' Raised at most once per assignment, and only when the value really changed.
                    RaiseEvent EyeColorChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "IdentifyingCharacteristics" field changes.</summary>
    Public Event IdentifyingCharacteristicsChanged As System.EventHandler

    ''' <summary>
    ''' Longer descriptions are still capped at 255 characters, the same limit as the short columns.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="IdentifyingCharacteristics", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="IdentifyingCharacteristics")> _
    Public Overridable Property IdentifyingCharacteristics() As String
        Get
            Return _IdentifyingCharacteristics
        End Get
        Set(ByVal Value As String)
            If _IdentifyingCharacteristics <> Value Then
                ' Descriptive text past 255 characters is refused whole; a caller that wants to
                ' keep the rest must shorten or split it before assigning.
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("IdentifyingCharacteristics", _IdentifyingCharacteristics, Value)
                _IdentifyingCharacteristics = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent IdentifyingCharacteristicsChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Comments" field changes.</summary>
    Public Event CommentsChanged As System.EventHandler

    ''' <summary>
    ''' A varchar(255) like every other string column here, so long notes are refused by the setter.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Comments", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Comments")> _
    Public Overridable Property Comments() As String
        Get
            Return _Comments
        End Get
        Set(ByVal Value As String)
            If _Comments <> Value Then
                ' The rejected comment goes into the exception, so its full text travels with the
                ' error.
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("Comments", _Comments, Value)
                _Comments = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CommentsChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "DriversLicenseNumber" field changes.</summary>
    Public Event DriversLicenseNumberChanged As System.EventHandler

    ''' <summary>
    ''' Stored as text, so letters and leading zeros in the licence number are kept.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="DriversLicenseNumber", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DriversLicenseNumber")> _
    Public Overridable Property DriversLicenseNumber() As String
        Get
            Return _DriversLicenseNumber
        End Get
        Set(ByVal Value As String)
            ' A licence number differing only in case is treated as a new value under binary
            ' comparison.
            If _DriversLicenseNumber <> Value Then
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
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
    ''' Mapped like the other licence columns; no check against a list of states is made.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="DriversLicenseState", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DriversLicenseState")> _
    Public Overridable Property DriversLicenseState() As String
        Get
            Return _DriversLicenseState
        End Get
        Set(ByVal Value As String)
            ' An unchanged licence state produces no ValueChanged call.
            If _DriversLicenseState <> Value Then
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("DriversLicenseState", _DriversLicenseState, Value)
                _DriversLicenseState = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent DriversLicenseStateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "DriversLicenseExpYear" field changes.</summary>
    Public Event DriversLicenseExpYearChanged As System.EventHandler

    ''' <summary>
    ''' A varchar like the rest, so any text is accepted, not only a year.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="DriversLicenseExpYear", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DriversLicenseExpYear")> _
    Public Overridable Property DriversLicenseExpYear() As String
        Get
            Return _DriversLicenseExpYear
        End Get
        Set(ByVal Value As String)
            If _DriversLicenseExpYear <> Value Then
                ' A value such as "2027" passes; only text longer than 255 characters fails.
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("DriversLicenseExpYear", _DriversLicenseExpYear, Value)
                _DriversLicenseExpYear = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent DriversLicenseExpYearChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "DriversLicenseClass" field changes.</summary>
    Public Event DriversLicenseClassChanged As System.EventHandler

    ''' <summary>
    ''' Free text up to 255 characters, mapped to varchar.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="DriversLicenseClass", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DriversLicenseClass")> _
    Public Overridable Property DriversLicenseClass() As String
        Get
            Return _DriversLicenseClass
        End Get
        Set(ByVal Value As String)
            If _DriversLicenseClass <> Value Then
                ' On failure nothing has changed yet: the field, tracking and listeners are all
                ' left as they were.
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("DriversLicenseClass", _DriversLicenseClass, Value)
                _DriversLicenseClass = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent DriversLicenseClassChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "SSN" field changes.</summary>
    Public Event SSNChanged As System.EventHandler

    ''' <summary>
    ''' Held and mapped like any other varchar(255) column.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="SSN", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SSN")> _
    Public Overridable Property SSN() As String
        Get
            Return _SSN
        End Get
        Set(ByVal Value As String)
            ' Setting the same number again is a no-op, so nothing is sent to ValueChanged.
            If _SSN <> Value Then
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ' The old and new numbers are both passed to ValueChanged in plain form, as the
                ' class stores them.
                Me.ValueChanged("SSN", _SSN, Value)
                _SSN = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent SSNChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "HomePhone" field changes.</summary>
    Public Event HomePhoneChanged As System.EventHandler

    ''' <summary>
    ''' One of three typed phone columns, each with its own field, tracking key and event.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="HomePhone", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="HomePhone")> _
    Public Overridable Property HomePhone() As String
        Get
            Return _HomePhone
        End Get
        Set(ByVal Value As String)
            ' Clearing a stored home number with "" or Nothing passes this test and is tracked.
            If _HomePhone <> Value Then
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("HomePhone", _HomePhone, Value)
                _HomePhone = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent HomePhoneChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "WorkPhone" field changes.</summary>
    Public Event WorkPhoneChanged As System.EventHandler

    ''' <summary>
    ''' Mapped like HomePhone and CellPhone.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="WorkPhone", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="WorkPhone")> _
    Public Overridable Property WorkPhone() As String
        Get
            Return _WorkPhone
        End Get
        Set(ByVal Value As String)
            If _WorkPhone <> Value Then
                ' The exception names "set_WorkPhone", so the failing column can be told apart
                ' from the other phone setters.
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("WorkPhone", _WorkPhone, Value)
                _WorkPhone = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent WorkPhoneChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CellPhone" field changes.</summary>
    Public Event CellPhoneChanged As System.EventHandler

    ''' <summary>
    ''' Mapped like the other phone columns.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="CellPhone", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CellPhone")> _
    Public Overridable Property CellPhone() As String
        Get
            Return _CellPhone
        End Get
        Set(ByVal Value As String)
            If _CellPhone <> Value Then
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("CellPhone", _CellPhone, Value)
                _CellPhone = Value
                If Not Me._bSuppressDirty Then
                    ' Raised only for CellPhone; a change here does not raise PhoneChanged or the
                    ' other phone events.
                    RaiseEvent CellPhoneChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "JailReferenceNumber" field changes.</summary>
    Public Event JailReferenceNumberChanged As System.EventHandler

    ''' <summary>
    ''' A reference kept as text; the class does not relate it to JailBookingID.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="JailReferenceNumber", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="JailReferenceNumber")> _
    Public Overridable Property JailReferenceNumber() As String
        Get
            Return _JailReferenceNumber
        End Get
        Set(ByVal Value As String)
            ' Reference values are compared as whole strings, so "A1" and "A01" are different
            ' values.
            If _JailReferenceNumber <> Value Then
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("JailReferenceNumber", _JailReferenceNumber, Value)
                _JailReferenceNumber = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent JailReferenceNumberChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "JailPartyReferenceNumber" field changes.</summary>
    Public Event JailPartyReferenceNumberChanged As System.EventHandler

    ''' <summary>
    ''' Stored apart from JailReferenceNumber; each has its own field, tracking key and event.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="JailPartyReferenceNumber", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="JailPartyReferenceNumber")> _
    Public Overridable Property JailPartyReferenceNumber() As String
        Get
            Return _JailPartyReferenceNumber
        End Get
        Set(ByVal Value As String)
            ' An unchanged party reference leaves tracking and listeners untouched.
            If _JailPartyReferenceNumber <> Value Then
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("JailPartyReferenceNumber", _JailPartyReferenceNumber, Value)
                _JailPartyReferenceNumber = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent JailPartyReferenceNumberChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PartyType" field changes.</summary>
    Public Event PartyTypeChanged As System.EventHandler

    ''' <summary>
    ''' The last column in this class, mapped and guarded like every other string column.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="PartyType", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PartyType")> _
    Public Overridable Property PartyType() As String
        Get
            Return _PartyType
        End Get
        Set(ByVal Value As String)
            ' Nothing and "" compare as equal here as well, so clearing an empty party type is a
            ' no-op.
            If _PartyType <> Value Then
                ' The 256th character is the first that fails, with "set_PartyType" given as the
                ' method name.
                If Value IsNot Nothing AndAlso Value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(Value, 255, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged("PartyType", _PartyType, Value)
                ' After this store, a read of PartyType returns the new value even if no event
                ' follows because _bSuppressDirty is set.
                _PartyType = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PartyTypeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

End Class
