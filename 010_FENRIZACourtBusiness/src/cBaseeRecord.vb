' Holds one row of the tbleRecord table in memory. The row covers the XML package sent for
' electronic recording and the one returned, where the result landed in the official books, fees,
' status, errors, logon values and audit columns. Each column is a protected field behind an
' overridable property whose DBColumn attribute describes the column. Every setter ignores an
' unchanged value; otherwise it reports the old and new values to the inherited ValueChanged,
' stores the new value and raises a matching Changed event unless the inherited _bSuppressDirty
' flag is set. Both constructors finish in Init. GlobalClass falls back to GlobalsShared whenever
' no separate cGlobal is held, including after Dispose.
Imports System.Data.SqlClient
''' <summary>
''' The FENRIZATableInfo attribute binds the class to tbleRecord as a single-row item with auditing
''' and modification left enabled, and names ceRecord and ceRecords as the row and collection
''' classes. Because the class is MustInherit, instances only exist through a subclass. The
''' ComponentModel attributes only steer how designers and property grids group and describe it.
''' </summary>
<Serializable(),
SharedRemoting.Attributes.FENRIZATableInfo("tbleRecord", _
"Electronic-Record Packages, Including XML, Pages, ect, for when something is E-Recorded to the Official Records.", _
SharedRemoting.Attributes.FENRIZATableInfo.eClassType.DatabaseTable, _
SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Item, _
ExcludeAudit:=False, ExcludeModify:=False, _
SingleClassName:="ceRecord", CollectionClassName:="ceRecords", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
ComponentModel.Category("Foreign Parents"), _
ComponentModel.Description("Electronic-Record Packages, Including XML, Pages, ect, for when something is E-Recorded to the Official Records. - Individual Row Class for the tbleRecord Table")> _
Public MustInherit Class cBaseeRecord
    Inherits SharedRemoting.FENRIZABaseClassItem

#Region "Variables"
    ''' <summary>
    ''' Stays Nothing unless the first constructor receives a cGlobal that is not GlobalsShared.
    ''' Read it through GlobalClass, which supplies the shared fallback.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' Backs both ID and eRecordID, so the two properties always return the same number. It is 0
    ''' until a value is assigned.
    ''' </summary>
    Protected _eRecordID As Integer = 0
    Protected _PackageSubmitted As String = String.Empty
    ''' <summary>
    ''' A Date set to Nothing holds Date's default value (DateTime.MinValue), not a null. An unset
    ''' date therefore compares equal to DateTime.MinValue in the setters' change checks, and
    ''' assigning DateTime.MinValue to an unset date counts as no change.
    ''' </summary>
    Protected _DateSubmitted As Date = Nothing
    Protected _PackageRecorded As String = String.Empty
    ''' <summary>
    ''' Integer columns start at 0, matching the ((0)) DefaultValue declared on NumberOfPages,
    ''' TransactionID, CreateByUserID and ModifyByUserID.
    ''' </summary>
    Protected _NumberOfPages As Integer = 0
    Protected _RecordDate As Date = Nothing
    Protected _ClerkNumber As String = String.Empty
    Protected _BookType As String = String.Empty
    Protected _BookNumber As String = String.Empty
    Protected _PageNumber As String = String.Empty
    Protected _TransactionID As Integer = 0
    Protected _ReceiptNumber As String = String.Empty
    ''' <summary>
    ''' Assigning Nothing to a Decimal gives 0, which matches the ((0)) default declared on the
    ''' RecordingFees money column.
    ''' </summary>
    Protected _RecordingFees As Decimal = Nothing
    Protected _Status As String = String.Empty
    Protected _Errors As String = String.Empty
    ''' <summary>
    ''' _UserName and _Password are capped at 100 characters by their setters, twice the 50 used for
    ''' most other varchar columns here.
    ''' </summary>
    Protected _UserName As String = String.Empty
    Protected _Password As String = String.Empty
    Protected _CreateByUserID As Integer = 0
    Protected _CreateDate As Date = Nothing
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Nothing
    Protected _DocumentTypeCode As String = String.Empty

#End Region

    ''' <summary>
    ''' Resolves the cGlobal this row works with: the instance-specific one when present, otherwise
    ''' the shared one.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The field is checked on every read rather than once at construction. After Dispose
            ' sets it to Nothing, the property returns GlobalsShared instead of Nothing.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

#Region "Standard Constructor"

    ''' <summary>
    ''' Builds a row bound to a given database and cGlobal. Either argument may be Nothing or the
    ''' shared instance, in which case the shared one is used.
    ''' </summary>
    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' pGlobal is stored only when it differs from GlobalsShared. In the common case
        ' _GlobalClass therefore stays Nothing and GlobalClass reads GlobalsShared on each call.
        ' Passing Nothing has the same effect as passing the shared instance.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then _GlobalClass = pGlobal
        ' The same pattern applies to the database: _DB_ is assigned only for a database object
        ' that is neither Nothing nor DataBaseShared. This happens after MyBase.New has already
        ' received pDB.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Init runs last so the global and database fields are already in place. Because Init is
        ' overridable, a subclass override runs from here, before the subclass's own field
        ' initialisers have executed.
        Init()
    End Sub

    'Empty Constructor for Standard this.Overloads(no parameters)
    Public Sub New()
        ' Passes nothing to the base, so the database choice is left to the base constructor.
        ' _GlobalClass stays Nothing, so GlobalClass resolves to GlobalsShared.
        MyBase.New()
        ' Runs the same Init as the other constructor, so both paths leave _HasChildTable False.
        Init()
    End Sub

#End Region

#Region "Startup Code"

    ''' <summary>
    ''' Shared setup step called by both constructors.
    ''' </summary>
    Public Overrides Sub Init()
        ' The base setup runs first, so whatever it assigns, _HasChildTable ends up False for this
        ' table once Init returns.
        MyBase.Init()
        _HasChildTable = False
    End Sub

    ''' <summary>
    ''' Parent Type Collection, if Available
    ''' </summary>
    <ComponentModel.Bindable(False), ComponentModel.ListBindable(False), _
    ComponentModel.Browsable(False), ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParenteRecords() As ceRecords
        Get
            ' CType returns Nothing when the row has no parent collection. It throws an
            ' InvalidCastException if the parent collection is some type other than ceRecords.
            Return CType(Me.ParentCollection, ceRecords)
        End Get
    End Property

#End Region

#Region "Events & Properties"

#Region "ID Property"

    ''' <summary>
    ''' Exposes the primary key through the base class's generic ID member, backed by the same field
    ''' as eRecordID.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _eRecordID
        End Get
        Set(ByVal value As Integer)
            ' Writes the field directly. Unlike the eRecordID setter, it calls no ValueChanged and
            ' raises no eRecordIDChanged, even when the value differs. Code relying on change
            ' tracking must assign through eRecordID.
            _eRecordID = value
        End Set
    End Property

    ''' <summary>
    ''' Event fired when the value in the "eRecordID" property changes.
    ''' </summary>
    <ComponentModel.Category("Field Change Events"), _
    ComponentModel.Description("Event fired when the value in the ""eRecordID"" property changes.")> _
    Public Event eRecordIDChanged As System.EventHandler
#End Region

    ''' <summary>
    ''' Event fired when the value in the "PackageSubmitted" property changes.
    ''' </summary>
    <ComponentModel.Category("Field Change Events"), _
    ComponentModel.Description("Event fired when the value in the ""PackageSubmitted"" property changes.")> _
    Public Event PackageSubmittedChanged As System.EventHandler
    ''' <summary>
    ''' Event fired when the value in the "DateSubmitted" property changes.
    ''' </summary>
    <ComponentModel.Category("Field Change Events"), _
    ComponentModel.Description("Event fired when the value in the ""DateSubmitted"" property changes.")> _
    Public Event DateSubmittedChanged As System.EventHandler
    ''' <summary>
    ''' Event fired when the value in the "PackageRecorded" property changes.
    ''' </summary>
    <ComponentModel.Category("Field Change Events"), _
    ComponentModel.Description("Event fired when the value in the ""PackageRecorded"" property changes.")> _
    Public Event PackageRecordedChanged As System.EventHandler
    ''' <summary>
    ''' Event fired when the value in the "NumberOfPages" property changes.
    ''' </summary>
    <ComponentModel.Category("Field Change Events"), _
    ComponentModel.Description("Event fired when the value in the ""NumberOfPages"" property changes.")> _
    Public Event NumberOfPagesChanged As System.EventHandler
    ''' <summary>
    ''' Event fired when the value in the "RecordDate" property changes.
    ''' </summary>
    <ComponentModel.Category("Field Change Events"), _
    ComponentModel.Description("Event fired when the value in the ""RecordDate"" property changes.")> _
    Public Event RecordDateChanged As System.EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ClerkNumber" property changes.
    ''' </summary>
    <ComponentModel.Category("Field Change Events"), _
    ComponentModel.Description("Event fired when the value in the ""ClerkNumber"" property changes.")> _
    Public Event ClerkNumberChanged As System.EventHandler
    ''' <summary>
    ''' Event fired when the value in the "BookType" property changes.
    ''' </summary>
    <ComponentModel.Category("Field Change Events"), _
    ComponentModel.Description("Event fired when the value in the ""BookType"" property changes.")> _
    Public Event BookTypeChanged As System.EventHandler
    ''' <summary>
    ''' Event fired when the value in the "BookNumber" property changes.
    ''' </summary>
    <ComponentModel.Category("Field Change Events"), _
    ComponentModel.Description("Event fired when the value in the ""BookNumber"" property changes.")> _
    Public Event BookNumberChanged As System.EventHandler
    ''' <summary>
    ''' Event fired when the value in the "PageNumber" property changes.
    ''' </summary>
    <ComponentModel.Category("Field Change Events"), _
    ComponentModel.Description("Event fired when the value in the ""PageNumber"" property changes.")> _
    Public Event PageNumberChanged As System.EventHandler
    ''' <summary>
    ''' Event fired when the value in the "TransactionID" property changes.
    ''' </summary>
    <ComponentModel.Category("Field Change Events"), _
    ComponentModel.Description("Event fired when the value in the ""TransactionID"" property changes.")> _
    Public Event TransactionIDChanged As System.EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ReceiptNumber" property changes.
    ''' </summary>
    <ComponentModel.Category("Field Change Events"), _
    ComponentModel.Description("Event fired when the value in the ""ReceiptNumber"" property changes.")> _
    Public Event ReceiptNumberChanged As System.EventHandler
    ''' <summary>
    ''' Event fired when the value in the "RecordingFees" property changes.
    ''' </summary>
    <ComponentModel.Category("Field Change Events"), _
    ComponentModel.Description("Event fired when the value in the ""RecordingFees"" property changes.")> _
    Public Event RecordingFeesChanged As System.EventHandler
    ''' <summary>
    ''' Event fired when the value in the "Status" property changes.
    ''' </summary>
    <ComponentModel.Category("Field Change Events"), _
    ComponentModel.Description("Event fired when the value in the ""Status"" property changes.")> _
    Public Event StatusChanged As System.EventHandler
    ''' <summary>
    ''' Event fired when the value in the "Errors" property changes.
    ''' </summary>
    <ComponentModel.Category("Field Change Events"), _
    ComponentModel.Description("Event fired when the value in the ""Errors"" property changes.")> _
    Public Event ErrorsChanged As System.EventHandler
    ''' <summary>
    ''' Event fired when the value in the "UserName" property changes.
    ''' </summary>
    <ComponentModel.Category("Field Change Events"), _
    ComponentModel.Description("Event fired when the value in the ""UserName"" property changes.")> _
    Public Event UserNameChanged As System.EventHandler
    ''' <summary>
    ''' Event fired when the value in the "Password" property changes.
    ''' </summary>
    <ComponentModel.Category("Field Change Events"), _
    ComponentModel.Description("Event fired when the value in the ""Password"" property changes.")> _
    Public Event PasswordChanged As System.EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CreateByUserID" property changes.
    ''' </summary>
    <ComponentModel.Category("Field Change Events"), _
    ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    Public Event CreateByUserIDChanged As System.EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CreateDate" property changes.
    ''' </summary>
    <ComponentModel.Category("Field Change Events"), _
    ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    Public Event CreateDateChanged As System.EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ModifyByUserID" property changes.
    ''' </summary>
    <ComponentModel.Category("Field Change Events"), _
    ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    Public Event ModifyByUserIDChanged As System.EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ModifyDate" property changes.
    ''' </summary>
    <ComponentModel.Category("Field Change Events"), _
    ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    Public Event ModifyDateChanged As System.EventHandler
    ''' <summary>
    ''' Event fired when the value in the "DocumentTypeCode" property changes.
    ''' </summary>
    <ComponentModel.Category("Field Change Events"), _
    ComponentModel.Description("Event fired when the value in the ""DocumentTypeCode"" property changes.")> _
    Public Event DocumentTypeCodeChanged As System.EventHandler
    ''' <summary>
    ''' Primary Key ID for the tbleRecord Table
    ''' </summary>
    <SharedRemoting.Attributes.DBColumn(False, Data.DbType.Int32, PrimaryKey:=True, Description:="Primary Key ID for the tbleRecord Table", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, _
     ColumnName:="eRecordID"), ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("Primary Key ID for the tbleRecord Table")> _
    Public Overridable Property eRecordID() As Integer
        Get
            Return _eRecordID
        End Get
        Set(ByVal value As Integer)
            ' Equality guard shared by every setter. Assigning 7 when the field already holds 7
            ' skips tracking and the event entirely; assigning 8 runs the three steps below.
            If Not _eRecordID = value Then
                ' ValueChanged is called before the field is overwritten, so the old value passed
                ' to it is still the stored one. Reordering these lines would report the new value
                ' as both old and new.
                ValueChanged("eRecordID", _eRecordID, value)
                _eRecordID = value
                ' The field is updated even when _bSuppressDirty is set. Only the notification to
                ' event listeners is withheld.
                If Not _bSuppressDirty Then RaiseEvent eRecordIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Contains XML content of the package that was submitted to the Recording Service
    ''' </summary>
    <SharedRemoting.Attributes.DBColumn(True, Data.DbType.Xml, PrimaryKey:=False, Description:="Contains XML content of the package that was submitted to the Recording Service", _
    MaxLength:=-1, DefaultValue:="", NativeType:="xml", OBTS:=False, _
    ColumnName:="PackageSubmitted"), ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("Contains XML content of the package that was submitted to the Recording Service")> _
    Public Overridable Property PackageSubmitted() As String
        Get
            Return _PackageSubmitted
        End Get
        Set(ByVal value As String)
            ' The xml column has MaxLength -1, so there is no length check here. The package text
            ' is stored exactly as given, without trimming, which keeps the XML content unchanged.
            If Not _PackageSubmitted = value Then
                ValueChanged("PackageSubmitted", _PackageSubmitted, value)
                _PackageSubmitted = value
                If Not _bSuppressDirty Then RaiseEvent PackageSubmittedChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The date and time the package was submitted for recording
    ''' </summary>
    <SharedRemoting.Attributes.DBColumn(True, Data.DbType.DateTime, PrimaryKey:=False, Description:="The date and time the package was submitted for recording", _
    MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, _
    ColumnName:="DateSubmitted"), ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("The date and time the package was submitted for recording")> _
    Public Overridable Property DateSubmitted() As Date
        Get
            Return _DateSubmitted
        End Get
        Set(ByVal value As Date)
            ' The comparison uses the full date and time. Two submissions differing only by
            ' seconds count as a change and raise DateSubmittedChanged.
            If Not _DateSubmitted = value Then
                ValueChanged("DateSubmitted", _DateSubmitted, value)
                _DateSubmitted = value
                If Not _bSuppressDirty Then RaiseEvent DateSubmittedChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Contains what was actually recorded
    ''' </summary>
    <SharedRemoting.Attributes.DBColumn(True, Data.DbType.Xml, PrimaryKey:=False, Description:="Contains what was actually recorded", _
    MaxLength:=-1, DefaultValue:="", NativeType:="xml", OBTS:=False, _
    ColumnName:="PackageRecorded"), ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("Contains what was actually recorded")> _
    Public Overridable Property PackageRecorded() As String
        Get
            Return _PackageRecorded
        End Get
        Set(ByVal value As String)
            ' Like PackageSubmitted, this xml column is neither length-checked nor trimmed, so
            ' whitespace inside or around the XML survives.
            If Not _PackageRecorded = value Then
                ValueChanged("PackageRecorded", _PackageRecorded, value)
                _PackageRecorded = value
                If Not _bSuppressDirty Then RaiseEvent PackageRecordedChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The count of pages that were recorded
    ''' </summary>
    <SharedRemoting.Attributes.DBColumn(True, Data.DbType.Int32, PrimaryKey:=False, Description:="The count of pages that were recorded", _
    MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, _
    ColumnName:="NumberOfPages"), ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("The count of pages that were recorded")> _
    Public Overridable Property NumberOfPages() As Integer
        Get
            Return _NumberOfPages
        End Get
        Set(ByVal value As Integer)
            ' No range check is applied: 0, negative and very large page counts are all accepted
            ' and stored as given.
            If Not _NumberOfPages = value Then
                ValueChanged("NumberOfPages", _NumberOfPages, value)
                _NumberOfPages = value
                If Not _bSuppressDirty Then RaiseEvent NumberOfPagesChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The date and time when something was actually recorded
    ''' </summary>
    <SharedRemoting.Attributes.DBColumn(True, Data.DbType.DateTime, PrimaryKey:=False, Description:="The date and time when something was actually recorded", _
    MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, _
    ColumnName:="RecordDate"), ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("The date and time when something was actually recorded")> _
    Public Overridable Property RecordDate() As Date
        Get
            Return _RecordDate
        End Get
        Set(ByVal value As Date)
            ' Setting this back to Nothing stores DateTime.MinValue, which the change check then
            ' treats as a normal value.
            If Not _RecordDate = value Then
                ValueChanged("RecordDate", _RecordDate, value)
                _RecordDate = value
                If Not _bSuppressDirty Then RaiseEvent RecordDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Clerk File Number, a uniquely idntifiable number that the recording software may use to store a particular document int he Official Records. , if applicable
    ''' </summary>
    <SharedRemoting.Attributes.DBColumn(True, Data.DbType.AnsiString, PrimaryKey:=False, Description:="Clerk File Number, a uniquely idntifiable number that the recording software may use to store a particular document int he Official Records. , if applicable", _
    MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, _
    ColumnName:="ClerkNumber"), ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("Clerk File Number, a uniquely idntifiable number that the recording software may use to store a particular document int he Official Records. , if applicable")> _
    Public Overridable Property ClerkNumber() As String
        Get
            Return _ClerkNumber
        End Get
        Set(ByVal value As String)
            ' In VB, Nothing compares equal to an empty string. Assigning Nothing while the field
            ' is empty is ignored. Assigning Nothing while it holds text reaches value.Length
            ' below and throws, so callers must pass a string.
            If Not _ClerkNumber = value Then
                ' The length is measured before trimming. A 48-character number with three
                ' trailing spaces (51 characters) throws, even though the trimmed 48 characters
                ' would fit the 50-character column.
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, _
                                                                          Me.GetTableName, _
                                                                          Reflection.MethodBase.GetCurrentMethod().Name)
                ' ValueChanged receives the untrimmed value, while the field below receives the
                ' trimmed one. The two differ whenever the input has leading or trailing spaces.
                ValueChanged("ClerkNumber", _ClerkNumber, value)
                ' Storing the trimmed value means a later assignment of "AB " over a stored "AB"
                ' fails the equality guard. It is reported to ValueChanged and raises
                ' ClerkNumberChanged, yet the field still ends up "AB".
                _ClerkNumber = value.Trim
                If Not _bSuppressDirty Then RaiseEvent ClerkNumberChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Book type recorded to, such as Deeds, Official Records, etc, usually a one or two letter  code on the Recording Software's end
    ''' </summary>
    <SharedRemoting.Attributes.DBColumn(True, Data.DbType.AnsiString, PrimaryKey:=False, Description:="Book type recorded to, such as Deeds, Official Records, etc, usually a one or two letter  code on the Recording Software's end", _
    MaxLength:=25, DefaultValue:="", NativeType:="varchar", OBTS:=False, _
    ColumnName:="BookType"), ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("Book type recorded to, such as Deeds, Official Records, etc, usually a one or two letter  code on the Recording Software's end")> _
    Public Overridable Property BookType() As String
        Get
            Return _BookType
        End Get
        Set(ByVal value As String)
            ' Same guard, length check and trim as ClerkNumber, but with the column's 25-character
            ' limit.
            If Not _BookType = value Then
                ' A 26-character book type throws MaxLengthExceededException with the value, the
                ' limit 25, the table name and the current method's name. The field is left
                ' unchanged.
                If value.Length > 25 Then Throw New ElvaRo.MaxLengthExceededException(value, 25, _
                                                                          Me.GetTableName, _
                                                                          Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("BookType", _BookType, value)
                _BookType = value.Trim
                If Not _bSuppressDirty Then RaiseEvent BookTypeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Book number, legacy used to indicate which Official Records book volume the item will be "written" to
    ''' </summary>
    <SharedRemoting.Attributes.DBColumn(True, Data.DbType.AnsiString, PrimaryKey:=False, Description:="Book number, legacy used to indicate which Official Records book volume the item will be ""written"" to", _
    MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, _
    ColumnName:="BookNumber"), ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("Book number, legacy used to indicate which Official Records book volume the item will be ""written"" to")> _
    Public Overridable Property BookNumber() As String
        Get
            Return _BookNumber
        End Get
        Set(ByVal value As String)
            ' Same rules as ClerkNumber with a 50-character limit. The value is text, so no
            ' numeric format is enforced.
            If Not _BookNumber = value Then
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, _
                                                                          Me.GetTableName, _
                                                                          Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("BookNumber", _BookNumber, value)
                _BookNumber = value.Trim
                If Not _bSuppressDirty Then RaiseEvent BookNumberChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The page number that the recorded document starts with in the corresponding book volume number
    ''' </summary>
    <SharedRemoting.Attributes.DBColumn(True, Data.DbType.AnsiString, PrimaryKey:=False, Description:="The page number that the recorded document starts with in the corresponding book volume number", _
    MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, _
    ColumnName:="PageNumber"), ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("The page number that the recorded document starts with in the corresponding book volume number")> _
    Public Overridable Property PageNumber() As String
        Get
            Return _PageNumber
        End Get
        Set(ByVal value As String)
            ' The page number is kept as text up to 50 characters. "12" and "012" are different
            ' values here, and no numeric conversion is attempted.
            If Not _PageNumber = value Then
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, _
                                                                          Me.GetTableName, _
                                                                          Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("PageNumber", _PageNumber, value)
                _PageNumber = value.Trim
                If Not _bSuppressDirty Then RaiseEvent PageNumberChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Transaction ID from the recording software.
    ''' </summary>
    <SharedRemoting.Attributes.DBColumn(True, Data.DbType.Int32, PrimaryKey:=False, Description:="Transaction ID from the recording software.", _
    MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, _
    ColumnName:="TransactionID"), ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("Transaction ID from the recording software.")> _
    Public Overridable Property TransactionID() As Integer
        Get
            Return _TransactionID
        End Get
        Set(ByVal value As Integer)
            ' No validation is applied: any Integer, including 0 and negatives, is stored as
            ' given.
            If Not _TransactionID = value Then
                ValueChanged("TransactionID", _TransactionID, value)
                _TransactionID = value
                If Not _bSuppressDirty Then RaiseEvent TransactionIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Receipt number, in regards to paid recording, if any fees were involved.
    ''' </summary>
    <SharedRemoting.Attributes.DBColumn(True, Data.DbType.AnsiString, PrimaryKey:=False, Description:="Receipt number, in regards to paid recording, if any fees were involved.", _
    MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, _
    ColumnName:="ReceiptNumber"), ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("Receipt number, in regards to paid recording, if any fees were involved.")> _
    Public Overridable Property ReceiptNumber() As String
        Get
            Return _ReceiptNumber
        End Get
        Set(ByVal value As String)
            ' Same guard, 50-character check and trim as the other varchar setters.
            If Not _ReceiptNumber = value Then
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, _
                                                                          Me.GetTableName, _
                                                                          Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("ReceiptNumber", _ReceiptNumber, value)
                _ReceiptNumber = value.Trim
                If Not _bSuppressDirty Then RaiseEvent ReceiptNumberChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Amount of money required/used for any recording fees.
    ''' </summary>
    <SharedRemoting.Attributes.DBColumn(True, Data.DbType.Currency, PrimaryKey:=False, Description:="Amount of money required/used for any recording fees.", _
    MaxLength:=8, DefaultValue:="((0))", NativeType:="money", OBTS:=False, _
    ColumnName:="RecordingFees"), ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("Amount of money required/used for any recording fees.")> _
    Public Overridable Property RecordingFees() As Decimal
        Get
            Return _RecordingFees
        End Get
        Set(ByVal value As Decimal)
            ' Decimal equality ignores trailing zeros. Assigning 12.50 when 12.5 is stored counts
            ' as no change, so no ValueChanged call and no event occur.
            If Not _RecordingFees = value Then
                ValueChanged("RecordingFees", _RecordingFees, value)
                ' No range or sign check is applied, so negative fees are stored as given.
                _RecordingFees = value
                If Not _bSuppressDirty Then RaiseEvent RecordingFeesChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Status of eRecord (This Description STILL needs more information!)
    ''' </summary>
    <SharedRemoting.Attributes.DBColumn(True, Data.DbType.AnsiString, PrimaryKey:=False, Description:="Status of eRecord (This Description STILL needs more information!)", _
    MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, _
    ColumnName:="Status"), ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("Status of eRecord (This Description STILL needs more information!)")> _
    Public Overridable Property Status() As String
        Get
            Return _Status
        End Get
        Set(ByVal value As String)
            ' Status is free text up to 50 characters. The setter imposes no fixed set of status
            ' values.
            If Not _Status = value Then
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, _
                                                                          Me.GetTableName, _
                                                                          Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("Status", _Status, value)
                _Status = value.Trim
                If Not _bSuppressDirty Then RaiseEvent StatusChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Contains Any Errors Related to eRecording
    ''' </summary>
    <SharedRemoting.Attributes.DBColumn(True, Data.DbType.AnsiString, PrimaryKey:=False, Description:="Contains Any Errors Related to eRecording", _
    MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, _
    ColumnName:="Errors"), ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("Contains Any Errors Related to eRecording")> _
    Public Overridable Property Errors() As String
        Get
            Return _Errors
        End Get
        Set(ByVal value As String)
            ' The column has MaxLength -1, so there is no length check, but the value is still
            ' trimmed. Assigning Nothing while errors are stored throws at value.Trim.
            If Not _Errors = value Then
                ValueChanged("Errors", _Errors, value)
                ' Error text is trimmed on storage, so assigning the same message with an added
                ' trailing newline reports a change but stores identical text.
                _Errors = value.Trim
                If Not _bSuppressDirty Then RaiseEvent ErrorsChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Contains user logon informtion for destination ERecording Service, if applicable
    ''' </summary>
    <SharedRemoting.Attributes.DBColumn(True, Data.DbType.AnsiString, PrimaryKey:=False, Description:="Contains user logon informtion for destination ERecording Service, if applicable", _
    MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, _
    ColumnName:="UserName"), ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("Contains user logon informtion for destination ERecording Service, if applicable")> _
    Public Overridable Property UserName() As String
        Get
            Return _UserName
        End Get
        Set(ByVal value As String)
            ' Same guard and trim as the other varchar setters, with the 100-character limit of
            ' this column.
            If Not _UserName = value Then
                If value.Length > 100 Then Throw New ElvaRo.MaxLengthExceededException(value, 100, _
                                                                          Me.GetTableName, _
                                                                          Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("UserName", _UserName, value)
                _UserName = value.Trim
                If Not _bSuppressDirty Then RaiseEvent UserNameChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Contains user logon password informtion for destination ERecording Service, if applicable
    ''' </summary>
    <SharedRemoting.Attributes.DBColumn(True, Data.DbType.AnsiString, PrimaryKey:=False, Description:="Contains user logon password informtion for destination ERecording Service, if applicable", _
    MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, _
    ColumnName:="Password"), ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("Contains user logon password informtion for destination ERecording Service, if applicable")> _
    Public Overridable Property Password() As String
        Get
            Return _Password
        End Get
        Set(ByVal value As String)
            ' Same 100-character check as UserName. The value is trimmed before storage, so
            ' leading or trailing spaces in a password are not kept.
            If Not _Password = value Then
                If value.Length > 100 Then Throw New ElvaRo.MaxLengthExceededException(value, 100, _
                                                                          Me.GetTableName, _
                                                                          Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("Password", _Password, value)
                _Password = value.Trim
                If Not _bSuppressDirty Then RaiseEvent PasswordChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The user/party id that created this record
    ''' </summary>
    <SharedRemoting.Attributes.DBColumn(True, Data.DbType.Int32, PrimaryKey:=False, Description:="The user/party id that created this record", _
    MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, _
    ColumnName:="CreateByUserID"), ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("The user/party id that created this record")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal value As Integer)
            ' Changes are tracked like any other column. The setter itself does not fill this
            ' column in.
            If Not _CreateByUserID = value Then
                ValueChanged("CreateByUserID", _CreateByUserID, value)
                _CreateByUserID = value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Date and Time of Record Creation
    ''' </summary>
    <SharedRemoting.Attributes.DBColumn(True, Data.DbType.DateTime, PrimaryKey:=False, Description:="Date and Time of Record Creation", _
    MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, _
    ColumnName:="CreateDate"), ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("Date and Time of Record Creation")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal value As Date)
            ' The stored creation time is whatever the caller assigns; the setter does not fill in
            ' the current time.
            If Not _CreateDate = value Then
                ValueChanged("CreateDate", _CreateDate, value)
                _CreateDate = value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    <SharedRemoting.Attributes.DBColumn(True, Data.DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", _
    MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, _
    ColumnName:="ModifyByUserID"), ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal value As Integer)
            ' Tracked like CreateByUserID. The setter does not keep this column in step with
            ' ModifyDate.
            If Not _ModifyByUserID = value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, value)
                _ModifyByUserID = value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    <SharedRemoting.Attributes.DBColumn(True, Data.DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", _
    MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, _
    ColumnName:="ModifyDate"), ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal value As Date)
            ' As with CreateDate, the value comes only from the caller.
            If Not _ModifyDate = value Then
                ValueChanged("ModifyDate", _ModifyDate, value)
                _ModifyDate = value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The document type selected when an item is submitted for recording.
    ''' </summary>
    <SharedRemoting.Attributes.DBColumn(True, Data.DbType.AnsiString, PrimaryKey:=False, Description:="The document type selected when an item is submitted for recording.", _
    MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, _
    ColumnName:="DocumentTypeCode"), ComponentModel.Category("Database Fields"), _
     ComponentModel.Description("The document type selected when an item is submitted for recording.")> _
    Public Overridable Property DocumentTypeCode() As String
        Get
            Return _DocumentTypeCode
        End Get
        Set(ByVal value As String)
            ' Same rules as the other 50-character varchar setters: the length is checked on the
            ' raw value, then the trimmed value is stored.
            If Not _DocumentTypeCode = value Then
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, _
                                                                          Me.GetTableName, _
                                                                          Reflection.MethodBase.GetCurrentMethod().Name)
                ValueChanged("DocumentTypeCode", _DocumentTypeCode, value)
                _DocumentTypeCode = value.Trim
                If Not _bSuppressDirty Then RaiseEvent DocumentTypeCodeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
#End Region

#Region " FENRIZABaseClassItem Implementation "

    ''' <summary>
    ''' Releases the row. After the base disposal, only the reference to the instance-specific
    ''' cGlobal is dropped here.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base disposal runs first, while _GlobalClass is still set, so anything it does
        ' through GlobalClass still sees this row's own cGlobal.
        MyBase.Dispose(disposing)

        ' Clearing the reference makes GlobalClass return GlobalsShared for the rest of the
        ' object's life, instead of Nothing.
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
