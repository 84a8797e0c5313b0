' Holds one row of the tblEFileParcel table as an in-memory object whose columns are exposed as
' overridable properties, each mapped to its database column by a DBColumn attribute. Every data
' setter follows the same sequence: return early when the value is unchanged, enforce the column's
' length limit for bounded text columns, pass the column name with the old and new values to the
' base class's ValueChanged, store the value (trimmed for text), and raise that column's Changed
' event unless _bSuppressDirty is set. Both constructors finish by calling Init. GlobalClass
' resolves either to a cGlobal handed to the constructor or to CourtDataLayer.GlobalsShared. The
' class is MustInherit, so only derived classes can be instantiated.
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
''' <summary> Individual Row Class for the tblEFileParcel Table</summary>
<Serializable(), FENRIZATableInfo("tblEFileParcel", "(tblEFileParcel table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Standard, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cEFileParcel", CollectionClassName:="cEFileParcels", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)>
<CategoryAttribute("Foreign Parents"), Description("(tblEFileParcel table has no MS_Description Extended Property) - Individual Row Class for the tblEFileParcel Table")>
Public MustInherit Class cBaseEFileParcel
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region " Standard Table Class Private Variables "
    ''' <summary>
    ''' Stays Nothing unless the constructor received a cGlobal other than the shared one.
    ''' GlobalClass falls back to the shared instance while this is Nothing, and Dispose resets it
    ''' to Nothing.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Backing field shared by both ID and EFileParcelID. It stays 0 until a key is assigned.
    ''' </summary>
    Protected _EFileParcelID As Integer = 0
    ''' <summary>
    ''' Text fields start as String.Empty rather than Nothing. VB's = treats Nothing and an empty
    ''' string as equal, so assigning either to a fresh field exits at the setter's first check.
    ''' </summary>
    Protected _CountyParcelNumber As String = String.Empty
    Protected _StateParcelNumber As String = String.Empty
    Protected _Subdivision As String = String.Empty
    Protected _PropertyType As String = String.Empty
    Protected _LegalDescription As String = String.Empty
    Protected _BreachStatement As String = String.Empty
    Protected _LoanType As String = String.Empty
    Protected _LoanNumber As String = String.Empty
    ''' <summary>
    ''' Numeric fields start at zero, so assigning 0 before any other value exits the setter without
    ''' calling ValueChanged or raising an event.
    ''' </summary>
    Protected _InterestRate As Decimal = 0D
    Protected _OriginalNoteAmount As Decimal = 0D
    Protected _UnpaidPrincipalBalance As Decimal = 0D
    ''' <summary>
    ''' A Date initialised with Nothing holds Date.MinValue, so assigning Date.MinValue or Nothing
    ''' to an unset date counts as no change.
    ''' </summary>
    Protected _CreateDate As Date = Nothing
    Protected _CreateByUserID As Integer = 0
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Nothing
    Protected _PropertyAddress As String = String.Empty
    Protected _PropertyAddress2 As String = String.Empty
    Protected _City As String = String.Empty
    Protected _State As String = String.Empty
    Protected _Zip As String = String.Empty
    Protected _EFileID As Integer = 0
    Protected _AttorneyFileNumber As String = String.Empty
    Protected _DateOfDeedOfTrust As Date = Nothing
    Protected _ReceptionNumber As String = String.Empty
    Protected _RecordingDate As Date = Nothing
    Protected _County As String = String.Empty
    ''' <summary>
    ''' False by default, so setting False on a new instance stops at the equality check.
    ''' </summary>
    Protected _Portion As Boolean = False
#End Region

    ''' <summary>
    ''' Resolves the cGlobal this row should use: the instance given to the constructor when there
    ''' is one, otherwise the shared one. The shared reference is read from CourtDataLayer on every
    ''' call, so rows without their own instance follow whatever the shared reference holds at that
    ''' moment.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return CourtDataLayer.GlobalsShared
            End If
        End Get
    End Property
    ''' <summary>
    ''' Builds a row bound to a given database and global context. pGlobal and pDB are kept locally
    ''' only when they are not Nothing and differ from the shared instances. Passing the shared
    ''' instances or Nothing leaves _GlobalClass as Nothing and leaves _DB_ as the base constructor
    ''' set it.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' The base constructor receives pDB exactly as passed, including Nothing or the shared
        ' database.
        MyBase.New(pDB)
        If (pGlobal IsNot Nothing) AndAlso (pGlobal IsNot CourtDataLayer.GlobalsShared) Then
            _GlobalClass = pGlobal
        End If

        If (pDB IsNot CourtDataLayer.DataBaseShared) AndAlso (pDB IsNot Nothing) Then
            _DB_ = pDB
        End If
        ' Init runs last, after both references are settled, so Init and any override can already
        ' read them.
        Me.Init()
    End Sub
    ''' <summary>
    ''' With the parameterless form, _GlobalClass stays Nothing, so GlobalClass resolves to
    ''' CourtDataLayer.GlobalsShared. The base part of the object is built by its own parameterless
    ''' constructor.
    ''' </summary>
    Public Sub New()
        Me.Init()
    End Sub
    ''' <summary>
    ''' Runs the base initialisation first and only then sets _HasChildTable. That order makes False
    ''' the value that remains after the base's setup, for a table whose attribute declares it an
    ''' item class.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        _HasChildTable = False
    End Sub
    ''' <summary>
    ''' Hidden from data binding and property browsers so the typed parent link does not appear as a
    ''' column.
    ''' </summary>
    <Bindable(False), ListBindable(False), Browsable(False),
     Description("Parent Type Collection, if Available")>
    Public Overridable ReadOnly Property ParentEFileParcels() As cEFileParcels
        Get
            ' Casts the base class's ParentCollection to the typed collection. Nothing passes
            ' through as Nothing, while a parent collection of any other type raises
            ' InvalidCastException.
            Return CType(ParentCollection, cEFileParcels)
        End Get
    End Property

    ''' <summary>
    ''' Generic key accessor over the same field as EFileParcelID. Unlike that property, its setter
    ''' writes the field directly, with no ValueChanged call and no EFileParcelIDChanged event, even
    ''' when the value differs.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _EFileParcelID
        End Get
        Set(ByVal value As Integer)
            _EFileParcelID = value
        End Set
    End Property

#Region "Column Change Event: EFileParcelIDChanged"
    ''' <summary>
    ''' Each Changed event is raised only by its own property's setter, after the new value is
    ''' stored, and only while _bSuppressDirty is False. A suppressed assignment still stores the
    ''' value and still calls ValueChanged.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""EFileParcelID"" property changes.")>
    Public Event EFileParcelIDChanged As EventHandler

#End Region ' EFileParcelIDChanged
#Region "Column Change Event: CountyParcelNumberChanged"
    <Category("Field Change Events"), Description("Event fired when the value in the ""CountyParcelNumber"" property changes.")>
    Public Event CountyParcelNumberChanged As EventHandler

#End Region ' CountyParcelNumberChanged
#Region "Column Change Event: StateParcelNumberChanged"
    <Category("Field Change Events"), Description("Event fired when the value in the ""StateParcelNumber"" property changes.")>
    Public Event StateParcelNumberChanged As EventHandler

#End Region ' StateParcelNumberChanged
#Region "Column Change Event: SubdivisionChanged"
    <Category("Field Change Events"), Description("Event fired when the value in the ""Subdivision"" property changes.")>
    Public Event SubdivisionChanged As EventHandler

#End Region ' SubdivisionChanged
#Region "Column Change Event: PropertyTypeChanged"
    <Category("Field Change Events"), Description("Event fired when the value in the ""PropertyType"" property changes.")>
    Public Event PropertyTypeChanged As EventHandler

#End Region ' PropertyTypeChanged
#Region "Column Change Event: LegalDescriptionChanged"
    <Category("Field Change Events"), Description("Event fired when the value in the ""LegalDescription"" property changes.")>
    Public Event LegalDescriptionChanged As EventHandler

#End Region ' LegalDescriptionChanged
#Region "Column Change Event: BreachStatementChanged"
    <Category("Field Change Events"), Description("Event fired when the value in the ""BreachStatement"" property changes.")>
    Public Event BreachStatementChanged As EventHandler

#End Region ' BreachStatementChanged
#Region "Column Change Event: LoanTypeChanged"
    <Category("Field Change Events"), Description("Event fired when the value in the ""LoanType"" property changes.")>
    Public Event LoanTypeChanged As EventHandler

#End Region ' LoanTypeChanged
#Region "Column Change Event: LoanNumberChanged"
    <Category("Field Change Events"), Description("Event fired when the value in the ""LoanNumber"" property changes.")>
    Public Event LoanNumberChanged As EventHandler

#End Region ' LoanNumberChanged
#Region "Column Change Event: InterestRateChanged"
    <Category("Field Change Events"), Description("Event fired when the value in the ""InterestRate"" property changes.")>
    Public Event InterestRateChanged As EventHandler

#End Region ' InterestRateChanged
#Region "Column Change Event: OriginalNoteAmountChanged"
    <Category("Field Change Events"), Description("Event fired when the value in the ""OriginalNoteAmount"" property changes.")>
    Public Event OriginalNoteAmountChanged As EventHandler

#End Region ' OriginalNoteAmountChanged
#Region "Column Change Event: UnpaidPrincipalBalanceChanged"
    <Category("Field Change Events"), Description("Event fired when the value in the ""UnpaidPrincipalBalance"" property changes.")>
    Public Event UnpaidPrincipalBalanceChanged As EventHandler

#End Region ' UnpaidPrincipalBalanceChanged
#Region "Column Change Event: CreateDateChanged"
    <Category("Field Change Events"), Description("Event fired when the value in the ""CreateDate"" property changes.")>
    Public Event CreateDateChanged As EventHandler

#End Region ' CreateDateChanged
#Region "Column Change Event: CreateByUserIDChanged"
    <Category("Field Change Events"), Description("Event fired when the value in the ""CreateByUserID"" property changes.")>
    Public Event CreateByUserIDChanged As EventHandler

#End Region ' CreateByUserIDChanged
#Region "Column Change Event: ModifyByUserIDChanged"
    <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyByUserID"" property changes.")>
    Public Event ModifyByUserIDChanged As EventHandler

#End Region ' ModifyByUserIDChanged
#Region "Column Change Event: ModifyDateChanged"
    <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyDate"" property changes.")>
    Public Event ModifyDateChanged As EventHandler

#End Region ' ModifyDateChanged
#Region "Column Change Event: PropertyAddressChanged"
    <Category("Field Change Events"), Description("Event fired when the value in the ""PropertyAddress"" property changes.")>
    Public Event PropertyAddressChanged As EventHandler

#End Region ' PropertyAddressChanged
#Region "Column Change Event: PropertyAddress2Changed"
    <Category("Field Change Events"), Description("Event fired when the value in the ""PropertyAddress2"" property changes.")>
    Public Event PropertyAddress2Changed As EventHandler

#End Region ' PropertyAddress2Changed
#Region "Column Change Event: CityChanged"
    <Category("Field Change Events"), Description("Event fired when the value in the ""City"" property changes.")>
    Public Event CityChanged As EventHandler

#End Region ' CityChanged
#Region "Column Change Event: StateChanged"
    <Category("Field Change Events"), Description("Event fired when the value in the ""State"" property changes.")>
    Public Event StateChanged As EventHandler

#End Region ' StateChanged
#Region "Column Change Event: ZipChanged"
    <Category("Field Change Events"), Description("Event fired when the value in the ""Zip"" property changes.")>
    Public Event ZipChanged As EventHandler

#End Region ' ZipChanged
#Region "Column Change Event: EFileIDChanged"
    <Category("Field Change Events"), Description("Event fired when the value in the ""EFileID"" property changes.")>
    Public Event EFileIDChanged As EventHandler

#End Region ' EFileIDChanged
#Region "Column Change Event: AttorneyFileNumberChanged"
    <Category("Field Change Events"), Description("Event fired when the value in the ""AttorneyFileNumber"" property changes.")>
    Public Event AttorneyFileNumberChanged As EventHandler

#End Region ' AttorneyFileNumberChanged
#Region "Column Change Event: DateOfDeedOfTrustChanged"
    <Category("Field Change Events"), Description("Event fired when the value in the ""DateOfDeedOfTrust"" property changes.")>
    Public Event DateOfDeedOfTrustChanged As EventHandler

#End Region ' DateOfDeedOfTrustChanged
#Region "Column Change Event: ReceptionNumberChanged"
    <Category("Field Change Events"), Description("Event fired when the value in the ""ReceptionNumber"" property changes.")>
    Public Event ReceptionNumberChanged As EventHandler

#End Region ' ReceptionNumberChanged
#Region "Column Change Event: RecordingDateChanged"
    <Category("Field Change Events"), Description("Event fired when the value in the ""RecordingDate"" property changes.")>
    Public Event RecordingDateChanged As EventHandler

#End Region ' RecordingDateChanged
#Region "Column Change Event: CountyChanged"
    <Category("Field Change Events"), Description("Event fired when the value in the ""County"" property changes.")>
    Public Event CountyChanged As EventHandler

#End Region ' CountyChanged
#Region "Column Change Event: PortionChanged"
    <Category("Field Change Events"), Description("Event fired when the value in the ""Portion"" property changes.")>
    Public Event PortionChanged As EventHandler

#End Region ' PortionChanged

#Region " Standard Data Properties "
#Region "EFileParcelID Property"
    ''' <summary>
    ''' This is the primary key column. The same field is also read and written through ID, which
    ''' skips the change reporting done here.
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EFileParcelID"),
    Category("Database Fields"),
    Description("NO FIELD DESCRIPTION IN DATABASE"),
    Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
   Public Overridable Property EFileParcelID() As Integer
        Get
            Return _EFileParcelID
        End Get
        Set(ByVal value As Integer)
            ' An equal value stops here, so reassigning the current key neither calls ValueChanged
            ' nor raises the event.
            If _EFileParcelID = value Then Exit Property
            ' Called before the field is overwritten so that it receives the previous key as the
            ' old value. For example, changing 0 to 42 passes ("EFileParcelID", 0, 42).
            ValueChanged("EFileParcelID", _EFileParcelID, value)
            _EFileParcelID = value
            If _bSuppressDirty = False Then
                ' Sender is this row. EventArgs.Empty carries no data, so subscribers read the new
                ' value back from the property.
                RaiseEvent EFileParcelIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "CountyParcelNumber Property"
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="County Parcel Number", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CountyParcelNumber"),
    Category("Database Fields"),
    Description("County Parcel Number")>
   Public Overridable Property CountyParcelNumber() As String
        Get
            Return _CountyParcelNumber
        End Get
        Set(ByVal value As String)
            ' The check compares the incoming, untrimmed text with the stored, trimmed text.
            ' Assigning "A1 " while "A1" is held does not exit here, so ValueChanged runs and the
            ' event fires although the stored value stays "A1". Nothing equals an empty field and
            ' exits, but when the field holds text, Nothing goes on to value.Length and raises
            ' NullReferenceException.
            If _CountyParcelNumber = value Then Exit Property
            ' The limit of 255 matches the attribute's MaxLength and is checked before trimming. A
            ' 256-character value whose last character is a space is rejected, even though only
            ' 255 characters would have been kept.
            If (value.Length > 255) Then
                ' The exception receives the rejected value, the limit, the table name and the
                ' name of the running method. Inside this setter, reflection reports that name as
                ' set_CountyParcelNumber.
                Throw New ElvaRo.MaxLengthExceededException(value, 255, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)
            End If
            ' ValueChanged receives the value as given, while the field receives the trimmed copy,
            ' so the two can differ by surrounding whitespace.
            ValueChanged("CountyParcelNumber", _CountyParcelNumber, value)
            ' Leading and trailing whitespace is dropped, so the getter can return a shorter
            ' string than was assigned; "  12-345 " reads back as "12-345".
            _CountyParcelNumber = value.Trim()
            If _bSuppressDirty = False Then
                RaiseEvent CountyParcelNumberChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "StateParcelNumber Property"
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="State Parcel Number", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="StateParcelNumber"),
    Category("Database Fields"),
    Description("State Parcel Number")>
   Public Overridable Property StateParcelNumber() As String
        Get
            Return _StateParcelNumber
        End Get
        Set(ByVal value As String)
            If _StateParcelNumber = value Then Exit Property
            ' The same 255-character rule as CountyParcelNumber applies, measured on the untrimmed
            ' length, so padding counts toward the limit.
            If (value.Length > 255) Then
                Throw New ElvaRo.MaxLengthExceededException(value, 255, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)
            End If
            ValueChanged("StateParcelNumber", _StateParcelNumber, value)
            ' Because storage is trimmed, a later assignment of the same text with added padding
            ' passes the equality test above and is reported as a change again.
            _StateParcelNumber = value.Trim()
            If _bSuppressDirty = False Then
                RaiseEvent StateParcelNumberChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "Subdivision Property"
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Subdivision", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Subdivision"),
    Category("Database Fields"),
    Description("Subdivision")>
   Public Overridable Property Subdivision() As String
        Get
            Return _Subdivision
        End Get
        Set(ByVal value As String)
            If _Subdivision = value Then Exit Property
            ' The throw happens before ValueChanged or any field write, so a rejected value leaves
            ' the row exactly as it was and raises no event.
            If (value.Length > 255) Then
                Throw New ElvaRo.MaxLengthExceededException(value, 255, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)
            End If
            ValueChanged("Subdivision", _Subdivision, value)
            ' Stored trimmed; an all-space value becomes an empty string.
            _Subdivision = value.Trim()
            If _bSuppressDirty = False Then
                RaiseEvent SubdivisionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "PropertyType Property"
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="PropertyType", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PropertyType"),
    Category("Database Fields"),
    Description("PropertyType")>
   Public Overridable Property PropertyType() As String
        Get
            Return _PropertyType
        End Get
        Set(ByVal value As String)
            If _PropertyType = value Then Exit Property
            ' Bounded at 255 like the other short text columns; the exception carries 255 as the
            ' limit.
            If (value.Length > 255) Then
                Throw New ElvaRo.MaxLengthExceededException(value, 255, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)
            End If
            ValueChanged("PropertyType", _PropertyType, value)
            ' Only surrounding whitespace is removed; case and inner spacing are kept as given.
            _PropertyType = value.Trim()
            If _bSuppressDirty = False Then
                RaiseEvent PropertyTypeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "LegalDescription Property"
    ''' <summary>
    ''' A MaxLength of -1 on the attribute marks an unbounded varchar column, so this setter has no
    ''' length check.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="LegalDescription", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LegalDescription"),
    Category("Database Fields"),
    Description("LegalDescription")>
   Public Overridable Property LegalDescription() As String
        Get
            Return _LegalDescription
        End Get
        Set(ByVal value As String)
            ' With no length check, Nothing assigned over non-empty text reaches ValueChanged
            ' first and then raises NullReferenceException in Trim, leaving the old text in the
            ' field and raising no event.
            If _LegalDescription = value Then Exit Property
            ValueChanged("LegalDescription", _LegalDescription, value)
            ' String.Trim removes any whitespace, including line breaks, so blank lines at the
            ' start or end of a multi-line description are not kept.
            _LegalDescription = value.Trim()
            If _bSuppressDirty = False Then
                RaiseEvent LegalDescriptionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "BreachStatement Property"
    ''' <summary>
    ''' Unbounded like LegalDescription, so the setter skips the length check and accepts text of
    ''' any length.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="BreachStatement", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="BreachStatement"),
    Category("Database Fields"),
    Description("BreachStatement")>
   Public Overridable Property BreachStatement() As String
        Get
            Return _BreachStatement
        End Get
        Set(ByVal value As String)
            If _BreachStatement = value Then Exit Property
            ValueChanged("BreachStatement", _BreachStatement, value)
            ' Trailing newlines and spaces of a multi-line statement are removed before storage.
            ' Interior line breaks stay.
            _BreachStatement = value.Trim()
            If _bSuppressDirty = False Then
                RaiseEvent BreachStatementChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "LoanType Property"
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="LoanType", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LoanType"),
    Category("Database Fields"),
    Description("LoanType")>
   Public Overridable Property LoanType() As String
        Get
            Return _LoanType
        End Get
        Set(ByVal value As String)
            If _LoanType = value Then Exit Property
            ' A 256-character loan type is rejected before anything changes.
            If (value.Length > 255) Then
                Throw New ElvaRo.MaxLengthExceededException(value, 255, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)
            End If
            ValueChanged("LoanType", _LoanType, value)
            ' Stored trimmed; the getter returns the trimmed form.
            _LoanType = value.Trim()
            If _bSuppressDirty = False Then
                RaiseEvent LoanTypeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "LoanNumber Property"
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="LoanNumber", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LoanNumber"),
    Category("Database Fields"),
    Description("LoanNumber")>
   Public Overridable Property LoanNumber() As String
        Get
            Return _LoanNumber
        End Get
        Set(ByVal value As String)
            If _LoanNumber = value Then Exit Property
            ' Checked on the untrimmed length against the 255 limit.
            If (value.Length > 255) Then
                Throw New ElvaRo.MaxLengthExceededException(value, 255, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)
            End If
            ValueChanged("LoanNumber", _LoanNumber, value)
            ' Kept as text, so leading zeros in a loan number survive; only surrounding whitespace
            ' is removed.
            _LoanNumber = value.Trim()
            If _bSuppressDirty = False Then
                RaiseEvent LoanNumberChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "InterestRate Property"
    <DBColumn(True, DbType.Decimal, PrimaryKey:=False, Description:="InterestRate", MaxLength:=9, DefaultValue:="", NativeType:="decimal", OBTS:=False, ColumnName:="InterestRate"),
    Category("Database Fields"),
    Description("InterestRate")>
   Public Overridable Property InterestRate() As Decimal
        Get
            Return _InterestRate
        End Get
        Set(ByVal value As Decimal)
            ' Decimal equality compares numeric value and ignores scale, so assigning 5.00D after
            ' 5.0D exits here and no event fires.
            If _InterestRate = value Then Exit Property
            ValueChanged("InterestRate", _InterestRate, value)
            ' Stored exactly as given; no rounding or range check is applied in this setter.
            _InterestRate = value
            If _bSuppressDirty = False Then
                RaiseEvent InterestRateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "OriginalNoteAmount Property"
    ''' <summary>
    ''' Mapped as DbType.Currency on a money column but held in a Decimal. The setter applies no
    ''' range or precision check.
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="OriginalNoteAmount", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="OriginalNoteAmount"),
    Category("Database Fields"),
    Description("OriginalNoteAmount")>
   Public Overridable Property OriginalNoteAmount() As Decimal
        Get
            Return _OriginalNoteAmount
        End Get
        Set(ByVal value As Decimal)
            ' The same equality rule applies: 1000D followed by 1000.00D is treated as no change.
            If _OriginalNoteAmount = value Then Exit Property
            ValueChanged("OriginalNoteAmount", _OriginalNoteAmount, value)
            ' Negative amounts are accepted, since only equality is tested before storing.
            _OriginalNoteAmount = value
            If _bSuppressDirty = False Then
                RaiseEvent OriginalNoteAmountChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "UnpaidPrincipalBalance Property"
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="UnpaidPrincipalBalance", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="UnpaidPrincipalBalance"),
    Category("Database Fields"),
    Description("UnpaidPrincipalBalance")>
   Public Overridable Property UnpaidPrincipalBalance() As Decimal
        Get
            Return _UnpaidPrincipalBalance
        End Get
        Set(ByVal value As Decimal)
            ' No comparison with OriginalNoteAmount is made here, so a balance above the original
            ' amount is accepted.
            If _UnpaidPrincipalBalance = value Then Exit Property
            ValueChanged("UnpaidPrincipalBalance", _UnpaidPrincipalBalance, value)
            ' Stored as given, with no rounding to a currency scale.
            _UnpaidPrincipalBalance = value
            If _bSuppressDirty = False Then
                RaiseEvent UnpaidPrincipalBalanceChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "CreateDate Property"
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"),
    Category("Database Fields"),
    Description("NO FIELD DESCRIPTION IN DATABASE"),
    Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
   Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal value As Date)
            ' Date equality compares ticks, so two values differing only in milliseconds count as
            ' a change.
            If _CreateDate = value Then Exit Property
            ValueChanged("CreateDate", _CreateDate, value)
            ' Stored unchanged, including its time of day and Kind.
            _CreateDate = value
            If _bSuppressDirty = False Then
                RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "CreateByUserID Property"
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"),
    Category("Database Fields"),
    Description("NO FIELD DESCRIPTION IN DATABASE"),
    Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
   Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal value As Integer)
            ' Any Integer is accepted, including 0 and negatives. Because 0 is also the unset
            ' default, assigning 0 to a fresh row is treated as no change.
            If _CreateByUserID = value Then Exit Property
            ValueChanged("CreateByUserID", _CreateByUserID, value)
            _CreateByUserID = value
            If _bSuppressDirty = False Then
                RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "ModifyByUserID Property"
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"),
    Category("Database Fields"),
    Description("NO FIELD DESCRIPTION IN DATABASE"),
    Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
   Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal value As Integer)
            If _ModifyByUserID = value Then Exit Property
            ValueChanged("ModifyByUserID", _ModifyByUserID, value)
            ' Nothing in this class updates ModifyByUserID or ModifyDate when other columns
            ' change; they move only when assigned directly.
            _ModifyByUserID = value
            If _bSuppressDirty = False Then
                RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "ModifyDate Property"
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"),
    Category("Database Fields"),
    Description("NO FIELD DESCRIPTION IN DATABASE"),
    Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
   Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal value As Date)
            ' Assigning Nothing clears the date to Date.MinValue, which is reported as a change
            ' only if a real date was held.
            If _ModifyDate = value Then Exit Property
            ValueChanged("ModifyDate", _ModifyDate, value)
            _ModifyDate = value
            If _bSuppressDirty = False Then
                RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "PropertyAddress Property"
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Property Address", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PropertyAddress"),
    Category("Database Fields"),
    Description("Property Address")>
   Public Overridable Property PropertyAddress() As String
        Get
            Return _PropertyAddress
        End Get
        Set(ByVal value As String)
            If _PropertyAddress = value Then Exit Property
            ' Limited to 255 characters, measured before trimming.
            If (value.Length > 255) Then
                Throw New ElvaRo.MaxLengthExceededException(value, 255, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)
            End If
            ValueChanged("PropertyAddress", _PropertyAddress, value)
            ' Stored trimmed, so an address padded by a form field reads back without the padding.
            _PropertyAddress = value.Trim()
            If _bSuppressDirty = False Then
                RaiseEvent PropertyAddressChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "PropertyAddress2 Property"
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Property Address 2", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PropertyAddress2"),
    Category("Database Fields"),
    Description("Property Address 2")>
   Public Overridable Property PropertyAddress2() As String
        Get
            Return _PropertyAddress2
        End Get
        Set(ByVal value As String)
            ' This field is empty by default, and assigning Nothing while it is empty exits at the
            ' equality test.
            If _PropertyAddress2 = value Then Exit Property
            If (value.Length > 255) Then
                Throw New ElvaRo.MaxLengthExceededException(value, 255, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)
            End If
            ValueChanged("PropertyAddress2", _PropertyAddress2, value)
            ' Stored trimmed; an all-space second line becomes empty.
            _PropertyAddress2 = value.Trim()
            If _bSuppressDirty = False Then
                RaiseEvent PropertyAddress2Changed(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "City Property"
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Property City", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="City"),
    Category("Database Fields"),
    Description("Property City")>
   Public Overridable Property City() As String
        Get
            Return _City
        End Get
        Set(ByVal value As String)
            If _City = value Then Exit Property
            ' The limit here is 50, not 255, so a 51-character city is rejected with 50 reported
            ' as the limit.
            If (value.Length > 50) Then
                Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)
            End If
            ValueChanged("City", _City, value)
            ' Stored trimmed after passing the 50-character check.
            _City = value.Trim()
            If _bSuppressDirty = False Then
                RaiseEvent CityChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "State Property"
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Property State", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="State"),
    Category("Database Fields"),
    Description("Property State")>
   Public Overridable Property State() As String
        Get
            Return _State
        End Get
        Set(ByVal value As String)
            If _State = value Then Exit Property
            ' Also capped at 50 characters; no format rule such as a two-letter code is enforced.
            If (value.Length > 50) Then
                Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)
            End If
            ValueChanged("State", _State, value)
            ' Case is kept as given; only surrounding whitespace goes.
            _State = value.Trim()
            If _bSuppressDirty = False Then
                RaiseEvent StateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "Zip Property"
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Property Zip", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Zip"),
    Category("Database Fields"),
    Description("Property Zip")>
   Public Overridable Property Zip() As String
        Get
            Return _Zip
        End Get
        Set(ByVal value As String)
            If _Zip = value Then Exit Property
            ' Capped at 50 and stored as text, so ZIP+4 forms with a hyphen and leading zeros are
            ' kept as typed.
            If (value.Length > 50) Then
                Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)
            End If
            ValueChanged("Zip", _Zip, value)
            ' Stored trimmed.
            _Zip = value.Trim()
            If _bSuppressDirty = False Then
                RaiseEvent ZipChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "EFileID Property"
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EFileID"),
    Category("Database Fields"),
    Description("NO FIELD DESCRIPTION IN DATABASE"),
    Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
   Public Overridable Property EFileID() As Integer
        Get
            Return _EFileID
        End Get
        Set(ByVal value As Integer)
            ' A plain integer column; the setter checks only equality and does not look up the
            ' referenced value.
            If _EFileID = value Then Exit Property
            ValueChanged("EFileID", _EFileID, value)
            ' 0 is the unset default, so clearing back to 0 on a fresh row is no change.
            _EFileID = value
            If _bSuppressDirty = False Then
                RaiseEvent EFileIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "AttorneyFileNumber Property"
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Attorney File Number", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AttorneyFileNumber"),
    Category("Database Fields"),
    Description("Attorney File Number")>
   Public Overridable Property AttorneyFileNumber() As String
        Get
            Return _AttorneyFileNumber
        End Get
        Set(ByVal value As String)
            If _AttorneyFileNumber = value Then Exit Property
            ' Limited to 255 characters, measured before trimming.
            If (value.Length > 255) Then
                Throw New ElvaRo.MaxLengthExceededException(value, 255, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)
            End If
            ValueChanged("AttorneyFileNumber", _AttorneyFileNumber, value)
            ' Stored trimmed.
            _AttorneyFileNumber = value.Trim()
            If _bSuppressDirty = False Then
                RaiseEvent AttorneyFileNumberChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "DateOfDeedOfTrust Property"
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date of Deed of Trust", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DateOfDeedOfTrust"),
    Category("Database Fields"),
    Description("Date of Deed of Trust")>
   Public Overridable Property DateOfDeedOfTrust() As Date
        Get
            Return _DateOfDeedOfTrust
        End Get
        Set(ByVal value As Date)
            ' Date.MinValue is the unset default. Assigning Nothing to an unset row is no change,
            ' while clearing a set date reports Date.MinValue as the new value.
            If _DateOfDeedOfTrust = value Then Exit Property
            ValueChanged("DateOfDeedOfTrust", _DateOfDeedOfTrust, value)
            ' Stored unchanged; time of day is kept even though only the date may be meaningful
            ' for this column.
            _DateOfDeedOfTrust = value
            If _bSuppressDirty = False Then
                RaiseEvent DateOfDeedOfTrustChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "ReceptionNumber Property"
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Reception Number for deed of trust", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ReceptionNumber"),
    Category("Database Fields"),
    Description("Reception Number for deed of trust")>
   Public Overridable Property ReceptionNumber() As String
        Get
            Return _ReceptionNumber
        End Get
        Set(ByVal value As String)
            If _ReceptionNumber = value Then Exit Property
            ' Limited to 255 characters before trimming, like the other reference-number columns.
            If (value.Length > 255) Then
                Throw New ElvaRo.MaxLengthExceededException(value, 255, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)
            End If
            ValueChanged("ReceptionNumber", _ReceptionNumber, value)
            ' Stored trimmed.
            _ReceptionNumber = value.Trim()
            If _bSuppressDirty = False Then
                RaiseEvent ReceptionNumberChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "RecordingDate Property"
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Recording Date for deed of trust", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="RecordingDate"),
    Category("Database Fields"),
    Description("Recording Date for deed of trust")>
   Public Overridable Property RecordingDate() As Date
        Get
            Return _RecordingDate
        End Get
        Set(ByVal value As Date)
            ' No ordering check against DateOfDeedOfTrust is made, so either date may be set first
            ' and in any relation to the other.
            If _RecordingDate = value Then Exit Property
            ValueChanged("RecordingDate", _RecordingDate, value)
            ' Stored unchanged.
            _RecordingDate = value
            If _bSuppressDirty = False Then
                RaiseEvent RecordingDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "County Property"
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="County"),
    Category("Database Fields"),
    Description("NO FIELD DESCRIPTION IN DATABASE"),
    Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
   Public Overridable Property County() As String
        Get
            Return _County
        End Get
        Set(ByVal value As String)
            If _County = value Then Exit Property
            ' Capped at 50 like City, shorter than the 255 allowed for the parcel-number columns.
            If (value.Length > 50) Then
                Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName(), System.Reflection.MethodBase.GetCurrentMethod().Name)
            End If
            ValueChanged("County", _County, value)
            ' Stored trimmed after the length check.
            _County = value.Trim()
            If _bSuppressDirty = False Then
                RaiseEvent CountyChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region "Portion Property"
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Portion"),
    Category("Database Fields"),
    Description("NO FIELD DESCRIPTION IN DATABASE"),
    Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")>
   Public Overridable Property Portion() As Boolean
        Get
            Return _Portion
        End Get
        Set(ByVal value As Boolean)
            ' For a Boolean, only a real flip passes this test, so each PortionChanged marks an
            ' actual switch between True and False.
            If _Portion = value Then Exit Property
            ValueChanged("Portion", _Portion, value)
            ' Stored as given; on a new row only True counts as a change, because the default is
            ' False.
            _Portion = value
            If _bSuppressDirty = False Then
                RaiseEvent PortionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#End Region ' Standard Data Properties
    ''' <summary>
    ''' Lets the base class dispose first, then drops the reference to any cGlobal given to the
    ''' constructor. After disposal, GlobalClass returns the shared instance rather than Nothing.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
