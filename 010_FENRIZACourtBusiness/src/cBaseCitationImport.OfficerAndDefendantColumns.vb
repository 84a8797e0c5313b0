' Holds the officer and defendant values of a citation import record in the partial class
' cBaseCitationImport, and maps each property to a database column through its DBColumn attribute.
' Every string setter follows one sequence: compare the incoming value with the stored one, turn
' Nothing into an empty string, reject anything over 255 characters, report the change through
' ValueChanged, store the trimmed text, and then raise that property's Changed event unless
' _bSuppressDirty is set. The Date property DOB and the Boolean property InPossOfLicense use the
' same sequence without the null, length and trim steps. Within these setters, the only state
' shared among properties is the _bSuppressDirty flag and the inherited ValueChanged and
' GetTableName members.
Imports System.Data.SqlClient
Imports System.ComponentModel
Imports System.Reflection
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo
Imports ElvaRo.DataLayer
Imports ElvaRo.DataLayer.PTGSQLServer
Imports FENRIZA.Court.Business.cCitationTicket


Partial Public MustInherit Class cBaseCitationImport
    Inherits FENRIZABaseClassItem

#Region "class properties"
#Region "Database Columns"

    ''' <summary>
    ''' Badge number of the officer writing the ticket
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Badge number of the officer writing the ticket", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OfficerBadgeNumber")> _
    <Category("Database Fields"), Description("Badge number of the officer writing the ticket")>
    Public Overridable Property OfficerBadgeNumber() As String
        Get
            ' Returns the backing field as the setter last stored it, already trimmed; the getter
            ' applies no default or conversion.
            Return Me._OfficerBadgeNumber
        End Get
        Set(ByVal value As String)
            ' In Visual Basic, string inequality treats Nothing and "" as equal, so assigning
            ' Nothing while the field holds "" does nothing at all. The test uses the raw input,
            ' not the trimmed one: with "123" stored, assigning " 123" passes this test and runs
            ' the whole sequence, even though the stored text stays "123".
            If Me._OfficerBadgeNumber <> value Then
                ' Nothing must become empty before the Length check below, because reading Length
                ' on Nothing would throw NullReferenceException. After this line, the setter can
                ' never store Nothing in the field.
                If value Is Nothing Then value = String.Empty
                ' This 255 must match MaxLength:=255 in the DBColumn attribute and must change
                ' with it. The check runs before trimming: 250 characters plus 6 trailing spaces
                ' is 256, so it throws even though the trimmed text would fit. The throw comes
                ' before ValueChanged and the assignment, so the old value and the event are left
                ' untouched. Inside a setter, GetCurrentMethod.Name returns
                ' "set_OfficerBadgeNumber".
                If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ' ValueChanged runs before the field is overwritten, so it receives the true old
                ' value, and it receives the untrimmed new value. It runs even when
                ' _bSuppressDirty is True, because only the event below checks that flag.
                ValueChanged("OfficerBadgeNumber", Me._OfficerBadgeNumber, value)
                ' Trim removes only leading and trailing whitespace. For example, "  B-77  " is
                ' stored as "B-77".
                Me._OfficerBadgeNumber = value.Trim
                ' The event is raised after the assignment, so a handler that reads
                ' OfficerBadgeNumber sees the new trimmed value.
                If Not Me._bSuppressDirty Then RaiseEvent OfficerBadgeNumberChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' id number of the second officer on the scene
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="id number of the second officer on the scene", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Officer2IDNumber")> _
    <Category("Database Fields"), Description("id number of the second officer on the scene")>
    Public Overridable Property Officer2IDNumber() As String
        Get
            ' Returns the trimmed ID text of the second officer; an unset value may be empty.
            Return Me._Officer2IDNumber
        End Get
        Set(ByVal value As String)
            ' Follows the same sequence as OfficerBadgeNumber. Whitespace-only input behaves like
            ' this: with "" stored, assigning "   " passes this test, ValueChanged receives "   ",
            ' the field becomes "" again, and Officer2IDNumberChanged is still raised.
            If Me._Officer2IDNumber <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("Officer2IDNumber", Me._Officer2IDNumber, value)
                Me._Officer2IDNumber = value.Trim
                ' Handlers of Officer2IDNumberChanged receive EventArgs.Empty and must read the
                ' property to learn the new value.
                If Not Me._bSuppressDirty Then RaiseEvent Officer2IDNumberChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' name of second officer on the scene
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="name of second officer on the scene", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Officer2Name")> _
    <Category("Database Fields"), Description("name of second officer on the scene")>
    Public Overridable Property Officer2Name() As String
        Get
            ' Trimmed name text of the second officer; it is one free-form string, not split into
            ' name parts.
            Return Me._Officer2Name
        End Get
        Set(ByVal value As String)
            ' Only leading and trailing spaces are removed; inner spacing is kept, so "A  B " is
            ' stored as "A  B".
            If Me._Officer2Name <> value Then
                If value Is Nothing Then value = String.Empty
                ' Officer2Name gets its own 255 limit from its own attribute, so changing one
                ' column's MaxLength means editing both that attribute and the matching setter.
                If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("Officer2Name", Me._Officer2Name, value)
                Me._Officer2Name = value.Trim
                If Not Me._bSuppressDirty Then RaiseEvent Officer2NameChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Id number of third officer on the scene
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Id number of third officer on the scene", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Officer3IDNumber")> _
    <Category("Database Fields"), Description("Id number of third officer on the scene")>
    Public Overridable Property Officer3IDNumber() As String
        Get
            ' Trimmed ID text of the third officer.
            Return Me._Officer3IDNumber
        End Get
        Set(ByVal value As String)
            ' Officer3IDNumber is independent of Officer2IDNumber; nothing in these setters copies
            ' or checks values across the officer slots.
            If Me._Officer3IDNumber <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ' The name "Officer3IDNumber" passed here matches the ColumnName in the attribute;
                ' keep the two aligned if the column is renamed.
                ValueChanged("Officer3IDNumber", Me._Officer3IDNumber, value)
                Me._Officer3IDNumber = value.Trim
                If Not Me._bSuppressDirty Then RaiseEvent Officer3IDNumberChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Name of third officer on the scene
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Name of third officer on the scene", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Officer3Name")> _
    <Category("Database Fields"), Description("Name of third officer on the scene")>
    Public Overridable Property Officer3Name() As String
        Get
            ' Trimmed name text of the third officer.
            Return Me._Officer3Name
        End Get
        Set(ByVal value As String)
            ' Assigning the value already stored, for example "X" when "X" is held, skips
            ' ValueChanged and the event completely.
            If Me._Officer3Name <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("Officer3Name", Me._Officer3Name, value)
                Me._Officer3Name = value.Trim
                ' With _bSuppressDirty set, Officer3NameChanged is not raised, but the field and
                ' ValueChanged are still updated.
                If Not Me._bSuppressDirty Then RaiseEvent Officer3NameChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' First Name of Officer writing the ticket
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="First Name of Officer writing the ticket", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OfficerFirstName")> _
    <Category("Database Fields"), Description("First Name of Officer writing the ticket")>
    Public Overridable Property OfficerFirstName() As String
        Get
            ' First-name part of the writing officer's name.
            Return Me._OfficerFirstName
        End Get
        Set(ByVal value As String)
            ' OfficerFirstName, OfficerMiddleName, OfficerLastName and OfficerName are set
            ' separately; nothing in these setters combines the parts into OfficerName.
            If Me._OfficerFirstName <> value Then
                If value Is Nothing Then value = String.Empty
                ' The exception receives the untrimmed value, so the length it reports includes
                ' any surrounding whitespace.
                If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("OfficerFirstName", Me._OfficerFirstName, value)
                Me._OfficerFirstName = value.Trim
                If Not Me._bSuppressDirty Then RaiseEvent OfficerFirstNameChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Middle Name of Officer writing the ticket
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Middle Name of Officer writing the ticket", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OfficerMiddleName")> _
    <Category("Database Fields"), Description("Middle Name of Officer writing the ticket")>
    Public Overridable Property OfficerMiddleName() As String
        Get
            ' Middle-name part of the writing officer's name; often left empty.
            Return Me._OfficerMiddleName
        End Get
        Set(ByVal value As String)
            ' Setting Nothing when the field holds "" is a no-op because of the
            ' Nothing-equals-empty rule in the comparison.
            If Me._OfficerMiddleName <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("OfficerMiddleName", Me._OfficerMiddleName, value)
                ' Inner spaces survive, so "J  R" stays as two spaced parts while outer padding is
                ' dropped.
                Me._OfficerMiddleName = value.Trim
                If Not Me._bSuppressDirty Then RaiseEvent OfficerMiddleNameChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Last Name of Officer Writing the ticket
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Last Name of Officer Writing the ticket", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OfficerLastName")> _
    <Category("Database Fields"), Description("Last Name of Officer Writing the ticket")>
    Public Overridable Property OfficerLastName() As String
        Get
            ' Last-name part of the writing officer's name.
            Return Me._OfficerLastName
        End Get
        Set(ByVal value As String)
            ' Input differing only in case, such as "abc" versus "ABC", counts as a change under
            ' the default binary text comparison, and is stored as given.
            If Me._OfficerLastName <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("OfficerLastName", Me._OfficerLastName, value)
                Me._OfficerLastName = value.Trim
                If Not Me._bSuppressDirty Then RaiseEvent OfficerLastNameChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Name of Officer writing the ticket
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Name of Officer writing the ticket", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OfficerName")> _
    <Category("Database Fields"), Description("Name of Officer writing the ticket")>
    Public Overridable Property OfficerName() As String
        Get
            ' Full free-form name of the writing officer, held independently of the three name
            ' parts above.
            Return Me._OfficerName
        End Get
        Set(ByVal value As String)
            ' Because OfficerName is not derived from the parts, a change to OfficerFirstName
            ' raises no OfficerNameChanged event.
            If Me._OfficerName <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("OfficerName", Me._OfficerName, value)
                Me._OfficerName = value.Trim
                ' OfficerNameChanged fires only for assignments to this property itself.
                If Not Me._bSuppressDirty Then RaiseEvent OfficerNameChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' First Name of person receiving the ticket
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="First Name of person receiving the ticket", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FirstName")> _
    <Category("Database Fields"), Description("First Name of person receiving the ticket")>
    Public Overridable Property FirstName() As String
        Get
            ' First name of the person receiving the ticket, trimmed.
            Return Me._FirstName
        End Get
        Set(ByVal value As String)
            ' The defendant fields below use the same validation and notification sequence as the
            ' officer fields; only the column name, backing field and event differ.
            If Me._FirstName <> value Then
                If value Is Nothing Then value = String.Empty
                ' A 300-character first name throws MaxLengthExceededException with limit 255, and
                ' _FirstName keeps its prior value.
                If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("FirstName", Me._FirstName, value)
                Me._FirstName = value.Trim
                If Not Me._bSuppressDirty Then RaiseEvent FirstNameChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Middle Name of person receiving the ticket
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Middle Name of person receiving the ticket", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="MiddleName")> _
    <Category("Database Fields"), Description("Middle Name of person receiving the ticket")>
    Public Overridable Property MiddleName() As String
        Get
            ' Middle name of the person receiving the ticket.
            Return Me._MiddleName
        End Get
        Set(ByVal value As String)
            ' Replacing "Q" with " Q " passes this test, so MiddleNameChanged fires although the
            ' stored value stays "Q".
            If Me._MiddleName <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("MiddleName", Me._MiddleName, value)
                Me._MiddleName = value.Trim
                If Not Me._bSuppressDirty Then RaiseEvent MiddleNameChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Last Name of person receiving the ticket
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Last Name of person receiving the ticket", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LastName")> _
    <Category("Database Fields"), Description("Last Name of person receiving the ticket")>
    Public Overridable Property LastName() As String
        Get
            ' Last name of the person receiving the ticket.
            Return Me._LastName
        End Get
        Set(ByVal value As String)
            If Me._LastName <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ' The first argument "LastName" is the same text as the ColumnName in the
                ' attribute.
                ValueChanged("LastName", Me._LastName, value)
                Me._LastName = value.Trim
                If Not Me._bSuppressDirty Then RaiseEvent LastNameChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Suffix Name of person receiving the ticket
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Suffix Name of person receiving the ticket", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Suffix")> _
    <Category("Database Fields"), Description("Suffix Name of person receiving the ticket")>
    Public Overridable Property Suffix() As String
        Get
            ' Name suffix text, trimmed; no list of allowed suffixes is enforced here.
            Return Me._Suffix
        End Get
        Set(ByVal value As String)
            ' Any text up to 255 characters is accepted. For example, " Jr " is stored as "Jr".
            If Me._Suffix <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("Suffix", Me._Suffix, value)
                Me._Suffix = value.Trim
                If Not Me._bSuppressDirty Then RaiseEvent SuffixChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Address of person receiving the ticket
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Address of person receiving the ticket", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Address1")> _
    <Category("Database Fields"), Description("Address of person receiving the ticket")>
    Public Overridable Property Address1() As String
        Get
            ' First street-address line of the person receiving the ticket.
            Return Me._Address1
        End Get
        Set(ByVal value As String)
            If Me._Address1 <> value Then
                If value Is Nothing Then value = String.Empty
                ' An address line of 255 characters or fewer before trimming is accepted whole;
                ' nothing is cut off, and longer input is rejected instead.
                If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("Address1", Me._Address1, value)
                Me._Address1 = value.Trim
                If Not Me._bSuppressDirty Then RaiseEvent Address1Changed(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' City of person receiving the ticket
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="City of person receiving the ticket", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="City")> _
    <Category("Database Fields"), Description("City of person receiving the ticket")>
    Public Overridable Property City() As String
        Get
            ' City text, trimmed.
            Return Me._City
        End Get
        Set(ByVal value As String)
            ' No lookup or case normalization is done, so "springfield" and "Springfield" are
            ' stored as different values.
            If Me._City <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("City", Me._City, value)
                Me._City = value.Trim
                If Not Me._bSuppressDirty Then RaiseEvent CityChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' State of person receiving the ticket
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="State of person receiving the ticket", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="State")> _
    <Category("Database Fields"), Description("State of person receiving the ticket")>
    Public Overridable Property State() As String
        Get
            ' State text, trimmed; the setter does not check it against any state code list.
            Return Me._State
        End Get
        Set(ByVal value As String)
            ' The column allows 255 characters, so full state names and two-letter codes are both
            ' accepted unchanged.
            If Me._State <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("State", Me._State, value)
                Me._State = value.Trim
                If Not Me._bSuppressDirty Then RaiseEvent StateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Zip of person receiving the ticket
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Zip of person receiving the ticket", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Zip")> _
    <Category("Database Fields"), Description("Zip of person receiving the ticket")>
    Public Overridable Property Zip() As String
        Get
            ' ZIP is held as a string, so leading zeros survive: "01234" stays "01234", where a
            ' numeric type would give 1234.
            Return Me._Zip
        End Get
        Set(ByVal value As String)
            ' No format check is applied, so "12345-6789" and "12345" are both stored as given
            ' after trimming.
            If Me._Zip <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("Zip", Me._Zip, value)
                Me._Zip = value.Trim
                If Not Me._bSuppressDirty Then RaiseEvent ZipChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Sex of person receiving the ticket
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Sex of person receiving the ticket", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Gender")> _
    <Category("Database Fields"), Description("Sex of person receiving the ticket")>
    Public Overridable Property Gender() As String
        Get
            ' Gender is free text up to 255 characters; no set of allowed codes is enforced.
            Return Me._Gender
        End Get
        Set(ByVal value As String)
            ' Padding is trimmed, but case is not changed: " m " is stored as "m".
            If Me._Gender <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("Gender", Me._Gender, value)
                Me._Gender = value.Trim
                If Not Me._bSuppressDirty Then RaiseEvent GenderChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Race of person receiving the ticket
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Race of person receiving the ticket", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Race")> _
    <Category("Database Fields"), Description("Race of person receiving the ticket")>
    Public Overridable Property Race() As String
        Get
            ' Race is free text, trimmed, with no code validation in this setter.
            Return Me._Race
        End Get
        Set(ByVal value As String)
            ' A change is detected by the raw input, so surrounding spaces alone can trigger
            ' RaceChanged.
            If Me._Race <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("Race", Me._Race, value)
                Me._Race = value.Trim
                If Not Me._bSuppressDirty Then RaiseEvent RaceChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date of Birth of person receiving the ticket
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date of Birth of person receiving the ticket", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DOB")> _
    <Category("Database Fields"), Description("Date of Birth of person receiving the ticket")>
    Public Overridable Property DOB() As Date
        Get
            ' Returns the stored birth date, including its time part if one was set.
            Return Me._DOB
        End Get
        Set(ByVal value As Date)
            ' Date is a value type, so there is no Nothing branch, no length limit and no trim.
            ' Assigning Nothing in Visual Basic yields the default date of 1/1/0001 at midnight,
            ' which is then stored if it differs. The MaxLength:=8 in the attribute is not checked
            ' by this setter.
            If Me._DOB <> value Then
                ' ValueChanged receives the old and new Date values, boxed as objects.
                ValueChanged("DOB", Me._DOB, value)
                Me._DOB = value
                ' DOBChanged follows the same suppression rule as the string events.
                If Not Me._bSuppressDirty Then RaiseEvent DOBChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' SSN of person receiving the ticket
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="SSN of person receiving the ticket", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SSN")> _
    <Category("Database Fields"), Description("SSN of person receiving the ticket")>
    Public Overridable Property SSN() As String
        Get
            ' SSN text is stored as typed apart from trimming; dashes are neither added nor
            ' removed, so "123-45-6789" and "123456789" are both kept as given.
            Return Me._SSN
        End Get
        Set(ByVal value As String)
            ' Because the text is not normalized, the two forms above compare as different values
            ' and each raises SSNChanged.
            If Me._SSN <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("SSN", Me._SSN, value)
                Me._SSN = value.Trim
                If Not Me._bSuppressDirty Then RaiseEvent SSNChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Height of person receiving the ticket
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Height of person receiving the ticket", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Height")> _
    <Category("Database Fields"), Description("Height of person receiving the ticket")>
    Public Overridable Property Height() As String
        Get
            ' Height is a string, so mixed forms such as 5'10" are kept without parsing.
            Return Me._Height
        End Get
        Set(ByVal value As String)
            ' No numeric validation is done; any text up to 255 characters is accepted.
            If Me._Height <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("Height", Me._Height, value)
                Me._Height = value.Trim
                If Not Me._bSuppressDirty Then RaiseEvent HeightChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Weight of person receiving the ticket
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Weight of person receiving the ticket", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Weight")> _
    <Category("Database Fields"), Description("Weight of person receiving the ticket")>
    Public Overridable Property Weight() As String
        Get
            ' Weight is a string and is not parsed as a number.
            Return Me._Weight
        End Get
        Set(ByVal value As String)
            ' "180" and "180 lbs" are stored as different values, and switching between them
            ' raises WeightChanged.
            If Me._Weight <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("Weight", Me._Weight, value)
                Me._Weight = value.Trim
                If Not Me._bSuppressDirty Then RaiseEvent WeightChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Eye Color of person receiving the ticket
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Eye Color of person receiving the ticket", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="EyeColor")> _
    <Category("Database Fields"), Description("Eye Color of person receiving the ticket")>
    Public Overridable Property EyeColor() As String
        Get
            ' Eye color text, trimmed; no code list is enforced.
            Return Me._EyeColor
        End Get
        Set(ByVal value As String)
            ' Only exact matches of the raw input skip the update.
            If Me._EyeColor <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("EyeColor", Me._EyeColor, value)
                Me._EyeColor = value.Trim
                If Not Me._bSuppressDirty Then RaiseEvent EyeColorChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Hair Color of person receiving the ticket
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Hair Color of person receiving the ticket", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="HairColor")> _
    <Category("Database Fields"), Description("Hair Color of person receiving the ticket")>
    Public Overridable Property HairColor() As String
        Get
            ' Hair color text, trimmed; no code list is enforced.
            Return Me._HairColor
        End Get
        Set(ByVal value As String)
            ' Uses the same sequence as the other string columns, limited to 255 characters before
            ' trimming.
            If Me._HairColor <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("HairColor", Me._HairColor, value)
                Me._HairColor = value.Trim
                If Not Me._bSuppressDirty Then RaiseEvent HairColorChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Whether the person reveiving the ticket has their license on them
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Whether the person reveiving the ticket has their license on them", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="InPossOfLicense")> _
    <Category("Database Fields"), Description("Whether the person reveiving the ticket has their license on them")> _
    Public Overridable Property InPossOfLicense() As Boolean
        Get
            ' Returns whether the recipient had their license in their possession; a field never
            ' assigned reads False.
            Return Me._InPossOfLicense
        End Get
        Set(ByVal value As Boolean)
            ' A Boolean has only two values, so every assignment that gets past this test flips
            ' the flag; assigning Nothing means False.
            If Me._InPossOfLicense <> value Then
                ' ValueChanged receives the old and new flags before the field is overwritten.
                ValueChanged("InPossOfLicense", Me._InPossOfLicense, value)
                Me._InPossOfLicense = value
                If Not Me._bSuppressDirty Then RaiseEvent InPossOfLicenseChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' State of Drivers License of person receiving the ticket
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="State of Drivers License of person receiving the ticket", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DriversLicenseState")> _
    <Category("Database Fields"), Description("State of Drivers License of person receiving the ticket")>
    Public Overridable Property DriversLicenseState() As String
        Get
            ' Issuing-state text of the driver's license, trimmed.
            Return Me._DriversLicenseState
        End Get
        Set(ByVal value As String)
            ' Held separately from State, so the license state may differ from the address state.
            If Me._DriversLicenseState <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("DriversLicenseState", Me._DriversLicenseState, value)
                Me._DriversLicenseState = value.Trim
                If Not Me._bSuppressDirty Then RaiseEvent DriversLicenseStateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Drivers License of person receiving the ticket
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Drivers License of person receiving the ticket", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DriversLicenseNumber")> _
    <Category("Database Fields"), Description("Drivers License of person receiving the ticket")>
    Public Overridable Property DriversLicenseNumber() As String
        Get
            ' Driver's license number text, trimmed; no format is enforced.
            Return Me._DriversLicenseNumber
        End Get
        Set(ByVal value As String)
            ' Because the value is a string, leading zeros and letters in a license number are
            ' kept exactly.
            If Me._DriversLicenseNumber <> value Then
                If value Is Nothing Then value = String.Empty
                If value.Length > 255 Then Throw New MaxLengthExceededException(value, 255, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("DriversLicenseNumber", Me._DriversLicenseNumber, value)
                ' Trimming means " D123 " is stored as "D123", while the exception and
                ' ValueChanged above see the padded input.
                Me._DriversLicenseNumber = value.Trim
                If Not Me._bSuppressDirty Then RaiseEvent DriversLicenseNumberChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region 'Database Columns


#End Region 'class properties

End Class 'cBaseCitationImport
