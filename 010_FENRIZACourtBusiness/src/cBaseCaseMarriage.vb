' Represents one row of the tblCaseMarriage table as a bindable object whose columns are described
' by attributes and held in protected fields. Every column property follows one setter path. It
' compares the incoming value with the stored one, checks the length for text columns, reports the
' old and new value through ValueChanged, stores the value, and raises the column's Changed event
' unless _bSuppressDirty is set. The constructor decides which global context and database object
' the row keeps, falling back to the shared ones, and then runs Init. The class is MustInherit, so
' rows are always used through a derived type.
Imports System.ComponentModel

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

   ''' <summary>
   ''' Stores marriage information - Individual Row Class for the tblCaseMarriage Table
   '''
   ''' </summary>
#Region " FENRIZATableInfo Structure Attribute "
''' <summary>
''' Table-level metadata read through the FENRIZATableInfo attribute. It names the table and marks
''' the class as a single item rather than a collection. It also names cCaseMarriage and
''' cCaseMarriages as the item and collection classes that go with it. Serializable lets the row and
''' its fields be serialized as one object graph.
''' </summary>
<FENRIZATableInfo("tblCaseMarriage", _
	"Stores marriage information", _
	FENRIZATableInfo.eClassType.BaseObject, _
	FENRIZATableInfo.eCollectionOrItem.IsItem, _
	ExcludeAudit:=False, _
	ExcludeModify:=False, _
	SingleClassName:="cCaseMarriage", _
	CollectionClassName:="cCaseMarriages", _
	IsAdminClass:=False, _
	HasGlobalPointer:=True, _
	IsSettingsClass:=False)> _
<Serializable()> _
<CategoryAttribute("Foreign Parents")> _
<Description("Stores marriage information - Individual Row Class for the tblCaseMarriage Table")> _
Public MustInherit Class cBaseCaseMarriage : Inherits FENRIZABaseClassItem
#End Region ' FENRIZATableInfo Structure Attribute 

#Region " Class Internal Variables "
       ''' <summary>
       ''' Per-row global context. It is left Nothing when the caller passes nothing or passes
       ''' GlobalsShared itself, so GlobalClass then reads GlobalsShared on each access instead of
       ''' holding its own reference.
       ''' </summary>
       Protected _GlobalClass As cGlobal = Nothing
       ''' <summary>
       ''' Backing field shared by both CaseMarriageID and the overridden ID property; it stays 0
       ''' until a key is assigned.
       ''' </summary>
       Protected _CaseMarriageID As Integer = 0
       Protected _CaseID As Integer = 0
       ''' <summary>
       ''' Text fields start as String.Empty, and the setters never store Nothing. Either Nothing
       ''' compares equal to an empty field and nothing happens, or Value.Length throws before any
       ''' assignment.
       ''' </summary>
       Protected _LicenseNumber As String = String.Empty
       ''' <summary>
       ''' Assigning Nothing to a Date yields Date.MinValue, so every date field starts at that
       ''' value rather than at an empty value, and the setters compare against it like any other
       ''' date.
       ''' </summary>
       Protected _IssueDate As Date = Nothing
       Protected _MarriageDate As Date = Nothing
       Protected _WeddingLocation As String = String.Empty
       Protected _BookNumber As String = String.Empty
       Protected _PageNumber As String = String.Empty
       Protected _ClerkFileNumber As String = String.Empty
       Protected _RecordDate As Date = Nothing
       ''' <summary>
       ''' Nothing assigned to a Boolean is False, so Counseling starts False and a first assignment
       ''' of False is not treated as a change.
       ''' </summary>
       Protected _Counseling As Boolean = Nothing
       Protected _Witness1 As String = String.Empty
       Protected _Witness2 As String = String.Empty
       Protected _LicenseReturnDate As Date = Nothing
       Protected _LicenseDuplicateApplicationNumber As String = String.Empty
       Protected _LicenseAuditNumber As String = String.Empty
       Protected _LicenseDuplicateAuditNumber As String = String.Empty
       ''' <summary>
       ''' The four audit fields are ordinary read/write values here; nothing in this class fills
       ''' them in automatically.
       ''' </summary>
       Protected _CreateByUserID As Integer = 0
       Protected _CreateDate As Date = Nothing
       Protected _ModifyByUserID As Integer = 0
       Protected _ModifyDate As Date = Nothing

#End Region ' Class Internal Variables 

#Region " Class Properties "
       Public ReadOnly Property GlobalClass() As cGlobal
           Get
               ' Returns the row's own context when one was kept, otherwise GlobalsShared as it
               ' stands at the moment of the call, so rows without a private context follow later
               ' changes to GlobalsShared.
               If _GlobalClass Is Nothing Then Return GlobalsShared Else Return _GlobalClass
           End Get
       End Property
#End Region ' Class Properties

#Region " Constructors "
       ''' <summary>
       ''' Constructor for callers that supply a specific database and global context; either
       ''' argument may be Nothing.
       ''' </summary>
       Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
           MyBase.New(pDB)

           ' Only a non-null context that differs from GlobalsShared is stored. Passing Nothing or
           ' passing GlobalsShared gives the same result: a row that follows the shared context
           ' through GlobalClass.
           If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then
               _GlobalClass = pGlobal
           End If

           ' The same rule applies to the database. _DB_ is assigned only when pDB is a non-null
           ' object other than DataBaseShared; otherwise the field is left as the base constructor
           ' set it.
           If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then
               _DB_ = pDB
           End If

           ' Init runs last, after both references have been chosen, so anything Init does already
           ' sees the final _DB_ and _GlobalClass.
           Init()
       End Sub
       ''' <summary>
       ''' Parameterless constructor. _GlobalClass stays Nothing, so GlobalClass resolves to
       ''' GlobalsShared, and Init still runs so the child-table flag is set exactly as in the other
       ''' constructor.
       ''' </summary>
       Public Sub New()
           MyBase.New()
           Init()
       End Sub
#End Region ' Constructors 

#Region " Init "
       Public Overrides Sub Init()
           MyBase.Init()
           ' Set after MyBase.Init so the flag ends False whatever the base Init assigned to it.
           ' This row type declares no child table.
           _HasChildTable = False
       End Sub
#End Region ' Init

#Region " Parent Type Specific Collection (if any) "
       ''' <summary>
       ''' Bindable, ListBindable and Browsable are all False, so data binding and property grids do
       ''' not show the parent collection as a column. The getter simply hands back ParentCollection
       ''' typed as cCaseMarriages.
       ''' </summary>
       <Bindable(False), _
       ListBindable(False), _
       Browsable(False), _
       Description("Parent Type Collection, if Available")> _
       Public Overridable ReadOnly Property ParentCaseMarriages() As cCaseMarriages
           Get
               Return ParentCollection
           End Get
       End Property
#End Region ' Collection From Parent

#Region " Class Property Sets "
       ''' <summary>
       ''' Reads and writes the same field as CaseMarriageID, but its setter skips the comparison,
       ''' ValueChanged and the CaseMarriageIDChanged event. For example, ID = 7 on a row holding 5
       ''' just stores 7. CaseMarriageID = 7 would instead call ValueChanged("CaseMarriageID", 5, 7)
       ''' and raise the event.
       ''' </summary>
       Public Overrides Property ID() As Integer
           Get
               ID = _CaseMarriageID
           End Get
           Set(ByVal Value As Integer)
               _CaseMarriageID = Value
           End Set
       End Property
#End Region ' Class Property Sets

#Region " Event Declarations "
       ''' <summary>
       ''' Each Changed event is raised only from its own setter, after the new value is stored, and
       ''' only when the value actually differs and _bSuppressDirty is False. A handler that reads
       ''' the property therefore sees the new value. The Category attribute groups these events
       ''' under one heading in a property grid.
       ''' </summary>
       <Description("Event fired when the value in the ""CaseMarriageID"" property changes."), Category("Field Change Events")> Public Event CaseMarriageIDChanged As EventHandler
       <Description("Event fired when the value in the ""CaseID"" property changes."), Category("Field Change Events")> Public Event CaseIDChanged As EventHandler
       <Description("Event fired when the value in the ""LicenseNumber"" property changes."), Category("Field Change Events")> Public Event LicenseNumberChanged As EventHandler
       <Description("Event fired when the value in the ""IssueDate"" property changes."), Category("Field Change Events")> Public Event IssueDateChanged As EventHandler
       <Description("Event fired when the value in the ""MarriageDate"" property changes."), Category("Field Change Events")> Public Event MarriageDateChanged As EventHandler
       <Description("Event fired when the value in the ""WeddingLocation"" property changes."), Category("Field Change Events")> Public Event WeddingLocationChanged As EventHandler
       <Description("Event fired when the value in the ""BookNumber"" property changes."), Category("Field Change Events")> Public Event BookNumberChanged As EventHandler
       <Description("Event fired when the value in the ""PageNumber"" property changes."), Category("Field Change Events")> Public Event PageNumberChanged As EventHandler
       <Description("Event fired when the value in the ""ClerkFileNumber"" property changes."), Category("Field Change Events")> Public Event ClerkFileNumberChanged As EventHandler
       <Description("Event fired when the value in the ""RecordDate"" property changes."), Category("Field Change Events")> Public Event RecordDateChanged As EventHandler
       <Description("Event fired when the value in the ""Counseling"" property changes."), Category("Field Change Events")> Public Event CounselingChanged As EventHandler
       <Description("Event fired when the value in the ""Witness1"" property changes."), Category("Field Change Events")> Public Event Witness1Changed As EventHandler
       <Description("Event fired when the value in the ""Witness2"" property changes."), Category("Field Change Events")> Public Event Witness2Changed As EventHandler
       <Description("Event fired when the value in the ""LicenseReturnDate"" property changes."), Category("Field Change Events")> Public Event LicenseReturnDateChanged As EventHandler
       <Description("Event fired when the value in the ""LicenseDuplicateApplicationNumber"" property changes."), Category("Field Change Events")> Public Event LicenseDuplicateApplicationNumberChanged As EventHandler
       <Description("Event fired when the value in the ""LicenseAuditNumber"" property changes."), Category("Field Change Events")> Public Event LicenseAuditNumberChanged As EventHandler
       <Description("Event fired when the value in the ""LicenseDuplicateAuditNumber"" property changes."), Category("Field Change Events")> Public Event LicenseDuplicateAuditNumberChanged As EventHandler
       <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> Public Event CreateByUserIDChanged As EventHandler
       <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> Public Event CreateDateChanged As EventHandler
       <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> Public Event ModifyByUserIDChanged As EventHandler
       <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> Public Event ModifyDateChanged As EventHandler
#End Region ' Event Declarations

#Region " Class Public Properties "

       ''' <summary>
       ''' This is the only column in the class marked PrimaryKey:=True. On numeric, date and bit
       ''' columns MaxLength is the SQL storage size in bytes (int 4, datetime 8, bit 1). Only the
       ''' text setters enforce a length limit.
       ''' </summary>
       <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key/identity field for tblCaseMarriage", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseMarriageID"), _
       CategoryAttribute("Database Fields"), _
       Description("Primary key/identity field for tblCaseMarriage")> _
       Public Overridable Property CaseMarriageID() As Integer
           Get
               CaseMarriageID = _CaseMarriageID
           End Get
           Set(ByVal Value As Integer)
               ' Setter pattern shared by every column. An equal value exits without any call, so
               ' reassigning the current value neither reaches ValueChanged nor raises the event.
               ' ValueChanged receives the old value before the field is overwritten; after the
               ' assignment it could no longer be read.
               If _CaseMarriageID <> Value Then
                   ValueChanged("CaseMarriageID", _CaseMarriageID, Value)
                   _CaseMarriageID = Value
                   ' _bSuppressDirty blocks only the event. ValueChanged is still called and the
                   ' field is still updated while it is set.
                   If Not _bSuppressDirty Then
                       RaiseEvent CaseMarriageIDChanged(Me, EventArgs.Empty)
                   End If
               End If
           End Set
       End Property

       ''' <summary>
       ''' No range check is made, so 0 and negative case IDs are stored like any other integer.
       ''' </summary>
       <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The ID from tblCase to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID"), _
       CategoryAttribute("Database Fields"), _
       Description("The ID from tblCase to which this record is related.")> _
       Public Overridable Property CaseID() As Integer
           Get
               CaseID = _CaseID
           End Get
           Set(ByVal Value As Integer)
               If _CaseID <> Value Then
                   ValueChanged("CaseID", _CaseID, Value)
                   _CaseID = Value
                   If Not _bSuppressDirty Then
                       RaiseEvent CaseIDChanged(Me, EventArgs.Empty)
                   End If
               End If
           End Set
       End Property

       <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Mairriage License Number", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LicenseNumber"), _
       CategoryAttribute("Database Fields"), _
       Description("Mairriage License Number")> _
       Public Overridable Property LicenseNumber() As String
           Get
               LicenseNumber = _LicenseNumber
           End Get
           Set(ByVal Value As String)
               ' VB's <> treats Nothing and String.Empty as equal, so assigning Nothing to an
               ' empty field is a no-op. Assigning Nothing to a non-empty field reaches
               ' Value.Length and throws a NullReferenceException.
               If _LicenseNumber <> Value Then
                   ' The limit is checked on the untrimmed value and before ValueChanged. A
                   ' 101-character value therefore throws MaxLengthExceededException with the
                   ' field, change tracking and event all untouched; exactly 100 characters
                   ' passes.
                   If Value.Length > 100 Then Throw New ElvaRo.MaxLengthExceededException(Value, 100, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                   ValueChanged("LicenseNumber", _LicenseNumber, Value)
                   ' ValueChanged was given the untrimmed Value, but the field stores the trimmed
                   ' text. For example, "  AB12 " is reported as-is to ValueChanged while "AB12"
                   ' is what the getter returns afterwards.
                   _LicenseNumber = Value.Trim
                   If Not _bSuppressDirty Then
                       RaiseEvent LicenseNumberChanged(Me, EventArgs.Empty)
                   End If
               End If
           End Set
       End Property

       <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date the marriage was issued", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="IssueDate"), _
       CategoryAttribute("Database Fields"), _
       Description("The date the marriage was issued")> _
       Public Overridable Property IssueDate() As Date
           Get
               IssueDate = _IssueDate
           End Get
           Set(ByVal Value As Date)
               ' Date setters have no range check and compare the full value including time of
               ' day. The same day with a different time counts as a change, and Date.MinValue is
               ' accepted as an ordinary value.
               If _IssueDate <> Value Then
                   ValueChanged("IssueDate", _IssueDate, Value)
                   _IssueDate = Value
                   If Not _bSuppressDirty Then
                       RaiseEvent IssueDateChanged(Me, EventArgs.Empty)
                   End If
               End If
           End Set
       End Property

       <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="date of the marriage", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="MarriageDate"), _
       CategoryAttribute("Database Fields"), _
       Description("date of the marriage")> _
       Public Overridable Property MarriageDate() As Date
           Get
               MarriageDate = _MarriageDate
           End Get
           Set(ByVal Value As Date)
               ' No ordering is enforced against IssueDate or any other date; each date column is
               ' validated on its own.
               If _MarriageDate <> Value Then
                   ValueChanged("MarriageDate", _MarriageDate, Value)
                   _MarriageDate = Value
                   If Not _bSuppressDirty Then
                       RaiseEvent MarriageDateChanged(Me, EventArgs.Empty)
                   End If
               End If
           End Set
       End Property

       <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Location of the marriage.", MaxLength:=250, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="WeddingLocation"), _
       CategoryAttribute("Database Fields"), _
       Description("Location of the marriage.")> _
       Public Overridable Property WeddingLocation() As String
           Get
               WeddingLocation = _WeddingLocation
           End Get
           Set(ByVal Value As String)
               ' Same path as LicenseNumber with a limit of 250. A 251-character location throws
               ' before anything is recorded, and the stored text is trimmed.
               If _WeddingLocation <> Value Then
                   If Value.Length > 250 Then Throw New ElvaRo.MaxLengthExceededException(Value, 250, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                   ValueChanged("WeddingLocation", _WeddingLocation, Value)
                   _WeddingLocation = Value.Trim
                   If Not _bSuppressDirty Then
                       RaiseEvent WeddingLocationChanged(Me, EventArgs.Empty)
                   End If
               End If
           End Set
       End Property

       <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Book in which this marriage is recorded", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="BookNumber"), _
       CategoryAttribute("Database Fields"), _
       Description("Book in which this marriage is recorded")> _
       Public Overridable Property BookNumber() As String
           Get
               BookNumber = _BookNumber
           End Get
           Set(ByVal Value As String)
               ' Limit of 50 checked on the untrimmed value. For example, 48 characters plus three
               ' trailing spaces is 51 and throws, even though the trimmed text would fit.
               If _BookNumber <> Value Then
                   If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                   ValueChanged("BookNumber", _BookNumber, Value)
                   _BookNumber = Value.Trim
                   If Not _bSuppressDirty Then
                       RaiseEvent BookNumberChanged(Me, EventArgs.Empty)
                   End If
               End If
           End Set
       End Property

       <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Pagenumber of the book in which this marriage is recorded", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PageNumber"), _
       CategoryAttribute("Database Fields"), _
       Description("Pagenumber of the book in which this marriage is recorded")> _
       Public Overridable Property PageNumber() As String
           Get
               PageNumber = _PageNumber
           End Get
           Set(ByVal Value As String)
               ' Same 50-character rule as BookNumber. The page number is held as text, so no
               ' numeric check is made.
               If _PageNumber <> Value Then
                   If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                   ValueChanged("PageNumber", _PageNumber, Value)
                   _PageNumber = Value.Trim
                   If Not _bSuppressDirty Then
                       RaiseEvent PageNumberChanged(Me, EventArgs.Empty)
                   End If
               End If
           End Set
       End Property

       <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Clerkfilenumber of the recorded marriage", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ClerkFileNumber"), _
       CategoryAttribute("Database Fields"), _
       Description("Clerkfilenumber of the recorded marriage")> _
       Public Overridable Property ClerkFileNumber() As String
           Get
               ClerkFileNumber = _ClerkFileNumber
           End Get
           Set(ByVal Value As String)
               ' Same 50-character, check-then-trim path as BookNumber and PageNumber.
               If _ClerkFileNumber <> Value Then
                   If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                   ValueChanged("ClerkFileNumber", _ClerkFileNumber, Value)
                   _ClerkFileNumber = Value.Trim
                   If Not _bSuppressDirty Then
                       RaiseEvent ClerkFileNumberChanged(Me, EventArgs.Empty)
                   End If
               End If
           End Set
       End Property

       <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date the marriage was recorded", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="RecordDate"), _
       CategoryAttribute("Database Fields"), _
       Description("Date the marriage was recorded")> _
       Public Overridable Property RecordDate() As Date
           Get
               RecordDate = _RecordDate
           End Get
           Set(ByVal Value As Date)
               ' Same date rule as IssueDate; there is no check against MarriageDate or any other
               ' date.
               If _RecordDate <> Value Then
                   ValueChanged("RecordDate", _RecordDate, Value)
                   _RecordDate = Value
                   If Not _bSuppressDirty Then
                       RaiseEvent RecordDateChanged(Me, EventArgs.Empty)
                   End If
               End If
           End Set
       End Property

       <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="flag to indicate whther or not the participants received counseling prior to marriage", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Counseling"), _
       CategoryAttribute("Database Fields"), _
       Description("flag to indicate whther or not the participants received counseling prior to marriage")> _
       Public Overridable Property Counseling() As Boolean
           Get
               Counseling = _Counseling
           End Get
           Set(ByVal Value As Boolean)
               ' Plain Boolean comparison on a bit column. Setting True on a new row records a
               ' change and raises CounselingChanged, while setting False does nothing because
               ' False is already the starting value.
               If _Counseling <> Value Then
                   ValueChanged("Counseling", _Counseling, Value)
                   _Counseling = Value
                   If Not _bSuppressDirty Then
                       RaiseEvent CounselingChanged(Me, EventArgs.Empty)
                   End If
               End If
           End Set
       End Property

       <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="witness to the marriage", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Witness1"), _
       CategoryAttribute("Database Fields"), _
       Description("witness to the marriage")> _
       Public Overridable Property Witness1() As String
           Get
               Witness1 = _Witness1
           End Get
           Set(ByVal Value As String)
               ' Each witness has its own limit of 500 characters. The two witness columns are not
               ' compared with each other, so the same text may be stored in both.
               If _Witness1 <> Value Then
                   If Value.Length > 500 Then Throw New ElvaRo.MaxLengthExceededException(Value, 500, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                   ValueChanged("Witness1", _Witness1, Value)
                   _Witness1 = Value.Trim
                   If Not _bSuppressDirty Then
                       RaiseEvent Witness1Changed(Me, EventArgs.Empty)
                   End If
               End If
           End Set
       End Property

       <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="witness to the marriage", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Witness2"), _
       CategoryAttribute("Database Fields"), _
       Description("witness to the marriage")> _
       Public Overridable Property Witness2() As String
           Get
               Witness2 = _Witness2
           End Get
           Set(ByVal Value As String)
               ' Identical rules to Witness1, checked independently.
               If _Witness2 <> Value Then
                   If Value.Length > 500 Then Throw New ElvaRo.MaxLengthExceededException(Value, 500, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                   ValueChanged("Witness2", _Witness2, Value)
                   _Witness2 = Value.Trim
                   If Not _bSuppressDirty Then
                       RaiseEvent Witness2Changed(Me, EventArgs.Empty)
                   End If
               End If
           End Set
       End Property

       <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date the license was returned", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="LicenseReturnDate"), _
       CategoryAttribute("Database Fields"), _
       Description("Date the license was returned")> _
       Public Overridable Property LicenseReturnDate() As Date
           Get
               LicenseReturnDate = _LicenseReturnDate
           End Get
           Set(ByVal Value As Date)
               ' Same date rule as the other date columns; it starts at Date.MinValue until set.
               If _LicenseReturnDate <> Value Then
                   ValueChanged("LicenseReturnDate", _LicenseReturnDate, Value)
                   _LicenseReturnDate = Value
                   If Not _bSuppressDirty Then
                       RaiseEvent LicenseReturnDateChanged(Me, EventArgs.Empty)
                   End If
               End If
           End Set
       End Property

       <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="number of the duplicate application number", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LicenseDuplicateApplicationNumber"), _
       CategoryAttribute("Database Fields"), _
       Description("number of the duplicate application number")> _
       Public Overridable Property LicenseDuplicateApplicationNumber() As String
           Get
               LicenseDuplicateApplicationNumber = _LicenseDuplicateApplicationNumber
           End Get
           Set(ByVal Value As String)
               ' Limit of 100, shared with the other license number columns. It is checked
               ' untrimmed, then stored trimmed.
               If _LicenseDuplicateApplicationNumber <> Value Then
                   If Value.Length > 100 Then Throw New ElvaRo.MaxLengthExceededException(Value, 100, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                   ValueChanged("LicenseDuplicateApplicationNumber", _LicenseDuplicateApplicationNumber, Value)
                   _LicenseDuplicateApplicationNumber = Value.Trim
                   If Not _bSuppressDirty Then
                       RaiseEvent LicenseDuplicateApplicationNumberChanged(Me, EventArgs.Empty)
                   End If
               End If
           End Set
       End Property

       <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="number of the audit of the license", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LicenseAuditNumber"), _
       CategoryAttribute("Database Fields"), _
       Description("number of the audit of the license")> _
       Public Overridable Property LicenseAuditNumber() As String
           Get
               LicenseAuditNumber = _LicenseAuditNumber
           End Get
           Set(ByVal Value As String)
               ' Same 100-character path as LicenseDuplicateApplicationNumber.
               If _LicenseAuditNumber <> Value Then
                   If Value.Length > 100 Then Throw New ElvaRo.MaxLengthExceededException(Value, 100, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                   ValueChanged("LicenseAuditNumber", _LicenseAuditNumber, Value)
                   _LicenseAuditNumber = Value.Trim
                   If Not _bSuppressDirty Then
                       RaiseEvent LicenseAuditNumberChanged(Me, EventArgs.Empty)
                   End If
               End If
           End Set
       End Property

       <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="number of the duplicate audit", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LicenseDuplicateAuditNumber"), _
       CategoryAttribute("Database Fields"), _
       Description("number of the duplicate audit")> _
       Public Overridable Property LicenseDuplicateAuditNumber() As String
           Get
               LicenseDuplicateAuditNumber = _LicenseDuplicateAuditNumber
           End Get
           Set(ByVal Value As String)
               ' Same 100-character path. Note that an over-long value throws before ValueChanged,
               ' so a failed assignment leaves no recorded change.
               If _LicenseDuplicateAuditNumber <> Value Then
                   If Value.Length > 100 Then Throw New ElvaRo.MaxLengthExceededException(Value, 100, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                   ValueChanged("LicenseDuplicateAuditNumber", _LicenseDuplicateAuditNumber, Value)
                   _LicenseDuplicateAuditNumber = Value.Trim
                   If Not _bSuppressDirty Then
                       RaiseEvent LicenseDuplicateAuditNumberChanged(Me, EventArgs.Empty)
                   End If
               End If
           End Set
       End Property

       <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
       CategoryAttribute("Database Fields"), _
       Description("Party ID that created this record.")> _
       Public Overridable Property CreateByUserID() As Integer
           Get
               CreateByUserID = _CreateByUserID
           End Get
           Set(ByVal Value As Integer)
               ' The DefaultValue text "((0))" is a SQL Server default expression on the table.
               ' The in-memory field also starts at 0 and gets no value from that attribute here.
               If _CreateByUserID <> Value Then
                   ValueChanged("CreateByUserID", _CreateByUserID, Value)
                   _CreateByUserID = Value
                   If Not _bSuppressDirty Then
                       RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
                   End If
               End If
           End Set
       End Property

       <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
       CategoryAttribute("Database Fields"), _
       Description("The date/time this record was created.")> _
       Public Overridable Property CreateDate() As Date
           Get
               CreateDate = _CreateDate
           End Get
           Set(ByVal Value As Date)
               ' The DefaultValue "(getdate())" is a database-side expression. The in-memory field
               ' still starts at Date.MinValue, not at the current time, until something assigns
               ' it.
               If _CreateDate <> Value Then
                   ValueChanged("CreateDate", _CreateDate, Value)
                   _CreateDate = Value
                   If Not _bSuppressDirty Then
                       RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
                   End If
               End If
           End Set
       End Property

       <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
       CategoryAttribute("Database Fields"), _
       Description("Party ID that last modified this record.")> _
       Public Overridable Property ModifyByUserID() As Integer
           Get
               ModifyByUserID = _ModifyByUserID
           End Get
           Set(ByVal Value As Integer)
               ' Like CreateByUserID: an ordinary integer setter with no check that the ID exists.
               If _ModifyByUserID <> Value Then
                   ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                   _ModifyByUserID = Value
                   If Not _bSuppressDirty Then
                       RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
                   End If
               End If
           End Set
       End Property

       <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
       CategoryAttribute("Database Fields"), _
       Description("The last date/time this record was modified.")> _
       Public Overridable Property ModifyDate() As Date
           Get
               ModifyDate = _ModifyDate
           End Get
           Set(ByVal Value As Date)
               ' Like CreateDate: the database default does not fill this field in memory, so it
               ' keeps Date.MinValue until set.
               If _ModifyDate <> Value Then
                   ValueChanged("ModifyDate", _ModifyDate, Value)
                   _ModifyDate = Value
                   If Not _bSuppressDirty Then
                       RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
                   End If
               End If
           End Set
       End Property

#End Region ' Class Public Properties

#Region " Dispose Code "
       Protected Overrides Sub Dispose( _
           ByVal disposing As Boolean)
           ' The base cleanup runs first, then the private context is dropped. Afterwards
           ' GlobalClass returns GlobalsShared instead of the context passed to the constructor.
           MyBase.Dispose(disposing)
           _GlobalClass = Nothing
       End Sub
#End Region ' Dispose Code 

   End Class ' cBaseCaseMarriage
