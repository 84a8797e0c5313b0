' Holds one row of the sentence status history table as an object whose properties map to database
' columns through DBColumn attributes. Each column has a protected backing field and a property
' with its own Changed event. Each setter reports the change to the inherited ValueChanged method,
' stores the value, then raises the matching event unless _bSuppressDirty is set. Constructors
' attach database and global context only when it differs from the shared defaults, and both end
' by calling Init. The two string setters trim their value and reject more than 50 characters, and
' Dispose drops the private global reference.
Imports System.ComponentModel, System.Data
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting
Imports ElvaRo

'''************************************************************************************************
''' <summary>
''' stores historic casecharge sentence statutses - Individual Row Class for the 
''' tblCaseChargeSentenceSentenceStatus
''' Table
''' </summary>
''' <remarks></remarks>
'''*************************************************************************************************
<Serializable(), FENRIZATableInfo("tblCaseChargeSentenceSentenceStatus", "stores historic casecharge sentence statutses", FENRIZATableInfo.eClassType.Base, FENRIZATableInfo.eCollectionOrItem.Item, _
   ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseChargeSentenceSentenceStatus", CollectionClassName:="cCaseChargeSentenceSentenceStatuses", _
   IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
   CategoryAttribute("Foreign Parents"), _
   DescriptionAttribute("stores historic casecharge sentence statutses - Individual Row Class for the tblCaseChargeSentenceSentenceStatus Table")> _
Public MustInherit Class cBaseCaseChargeSentenceSentenceStatus
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Set only when the constructor receives a global object other than the shared one. While it
    ''' is Nothing, GlobalClass answers with GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Backing field for the primary key, shared by the CaseChargeSentenceSentenceStatusID property
    ''' and the ID override. It holds 0 on a new instance until a key is assigned or loaded.
    ''' </summary>
    Protected _CaseChargeSentenceSentenceStatusID As Integer = 0
    Protected _CaseChargeSentenceID As Integer = 0
    Protected _CaseChargeID As Integer = 0
    ''' <summary>
    ''' String fields start as empty strings rather than Nothing, so a new instance reads back empty
    ''' text from CaseNumber and SentenceStatusType.
    ''' </summary>
    Protected _CaseNumber As String = String.Empty
    Protected _CaseID As Integer = 0
    Protected _TargetCaseChargeID As Integer = 0
    ''' <summary>
    ''' Holds a lookup code from the SentenceStatusType group. Its setter trims the value and caps
    ''' it at 50 characters, the same as CaseNumber.
    ''' </summary>
    Protected _SentenceStatusType As String = String.Empty
    Protected _SentenceStatus As Integer = 0
    Protected _ChargeCount As Integer = 0
    Protected _CreateByUserID As Integer = 0
    ''' <summary>
    ''' A new instance holds Date.MinValue in both date fields until a value is loaded or assigned.
    ''' The DBColumn attributes name getdate() as the database-side default for these columns.
    ''' </summary>
    Protected _CreateDate As Date = Date.MinValue
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Date.MinValue
    

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Prefers the instance's own global object and falls back to GlobalsShared. This
            ' covers instances built without one, given the shared object, or already disposed.
            If (_GlobalClass IsNot Nothing) Then
                Return _GlobalClass
            Else : Return GlobalsShared
            End If
        End Get
    End Property

    ''' <summary>
    ''' Calls the base constructor with pDB first. It then records pGlobal and pDB privately only
    ''' when each is non-null and differs from the shared instance, so passing Nothing or the shared
    ''' objects leaves this row on the shared defaults.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' For example, New(db, GlobalsShared) leaves _GlobalClass as Nothing, and GlobalClass
        ' still returns GlobalsShared through the fallback.
        If ((pGlobal IsNot Nothing) AndAlso (pGlobal IsNot GlobalsShared)) Then
            _GlobalClass = pGlobal
        End If
        ' Mirrors the global check: only a non-null database object other than DataBaseShared is
        ' written to the inherited _DB_ field.
        If (pDB IsNot DataBaseShared) AndAlso (pDB IsNot Nothing) Then
            _DB_ = pDB
        End If
        ' Both constructors finish with Init, so the child-table flag is set the same way
        ' whichever constructor is used.
        Init()
    End Sub

    ''' <summary>
    ''' Parameterless form used without explicit context. The base default constructor runs
    ''' implicitly, and _GlobalClass stays Nothing, so GlobalClass reports GlobalsShared.
    ''' </summary>
    Public Sub New()
        Init()
    End Sub

    ''' <summary>
    ''' Runs the base initialisation first and only then marks this row type as having no child
    ''' table. Because the flag is assigned after MyBase.Init, any value the base leaves in it is
    ''' overwritten.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        _HasChildTable = False
    End Sub

    ''' <summary>
    ''' Hidden from data binding and property browsing. It exposes the owning collection typed as
    ''' cCaseChargeSentenceSentenceStatuses.
    ''' </summary>
    <BindableAttribute(False), _
       ListBindableAttribute(False), _
       BrowsableAttribute(False), _
       Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCaseChargeSentenceSentenceStatuses() As cCaseChargeSentenceSentenceStatuses
        Get
            ' CType yields Nothing when ParentCollection is Nothing. It raises
            ' InvalidCastException when the parent is some other collection type.
            Return CType(ParentCollection, cCaseChargeSentenceSentenceStatuses)
        End Get
    End Property
    ''' <summary>
    ''' ID shares _CaseChargeSentenceSentenceStatusID with the named key property, but its setter
    ''' writes the field directly. It does not call ValueChanged or raise
    ''' CaseChargeSentenceSentenceStatusIDChanged, and it assigns even when the value is unchanged.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _CaseChargeSentenceSentenceStatusID
        End Get
        Set(ByVal Value As Integer)
            _CaseChargeSentenceSentenceStatusID = Value
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CaseChargeSentenceSentenceStatusID" property changes.</summary>
    <DescriptionAttribute("Event fired when the value in the ""CaseChargeSentenceSentenceStatusID"" property changes.")> _
    <CategoryAttribute("Field Change Events")> _
    Public Event CaseChargeSentenceSentenceStatusIDChanged As EventHandler

    ''' <summary>Event fired when the value in the "CaseChargeSentenceID" property changes.</summary>
    <DescriptionAttribute("Event fired when the value in the ""CaseChargeSentenceID"" property changes.")> _
    <CategoryAttribute("Field Change Events")> _
    Public Event CaseChargeSentenceIDChanged As EventHandler

    ''' <summary>Event fired when the value in the "CaseChargeID" property changes.</summary>
    <DescriptionAttribute("Event fired when the value in the ""CaseChargeID"" property changes.")> _
    <CategoryAttribute("Field Change Events")> _
    Public Event CaseChargeIDChanged As EventHandler

    ''' <summary>Event fired when the value in the "CaseNumber" property changes.</summary>
    <DescriptionAttribute("Event fired when the value in the ""CaseNumber"" property changes.")> _
    <CategoryAttribute("Field Change Events")> _
    Public Event CaseNumberChanged As EventHandler

    ''' <summary>Event fired when the value in the "CaseID" property changes.</summary>
    <DescriptionAttribute("Event fired when the value in the ""CaseID"" property changes.")> _
    <CategoryAttribute("Field Change Events")> _
    Public Event CaseIDChanged As EventHandler

    ''' <summary>Event fired when the value in the "TargetCaseChargeID" property changes.</summary>
    <DescriptionAttribute("Event fired when the value in the ""TargetCaseChargeID"" property changes.")> _
    <CategoryAttribute("Field Change Events")> _
    Public Event TargetCaseChargeIDChanged As EventHandler

    ''' <summary>Event fired when the value in the "SentenceStatusType" property changes.</summary>
    <DescriptionAttribute("Event fired when the value in the ""SentenceStatusType"" property changes.")> _
    <CategoryAttribute("Field Change Events")> _
    Public Event SentenceStatusTypeChanged As EventHandler

    ''' <summary>Event fired when the value in the "SentenceStatus" property changes.</summary>
    <DescriptionAttribute("Event fired when the value in the ""SentenceStatus"" property changes.")> _
    <CategoryAttribute("Field Change Events")> _
    Public Event SentenceStatusChanged As EventHandler

    ''' <summary>Event fired when the value in the "ChargeCount" property changes.</summary>
    <DescriptionAttribute("Event fired when the value in the ""ChargeCount"" property changes.")> _
    <CategoryAttribute("Field Change Events")> _
    Public Event ChargeCountChanged As EventHandler

    ''' <summary>Event fired when the value in the "CreateByUserID" property changes.</summary>
    <DescriptionAttribute("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    <CategoryAttribute("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler

    ''' <summary>Event fired when the value in the "CreateDate" property changes.</summary>
    <DescriptionAttribute("Event fired when the value in the ""CreateDate"" property changes.")> _
    <CategoryAttribute("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler

    ''' <summary>Event fired when the value in the "ModifyByUserID" property changes.</summary>
    <DescriptionAttribute("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    <CategoryAttribute("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler

    ''' <summary>Event fired when the value in the "ModifyDate" property changes.</summary>
    <DescriptionAttribute("Event fired when the value in the ""ModifyDate"" property changes.")> _
    <CategoryAttribute("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler

    ''' <summary>Primary key and Identity for tblCaseChargeSentenceSentenceStatus</summary>
    <CategoryAttribute("Database Fields"), _
       DescriptionAttribute("Primary key and Identity for tblCaseChargeSentenceSentenceStatus"), _
       DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key and Identity for tblCaseChargeSentenceSentenceStatus", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseChargeSentenceSentenceStatusID")> _
    Public Overridable Property CaseChargeSentenceSentenceStatusID() As Integer
        Get
            Return _CaseChargeSentenceSentenceStatusID
        End Get
        Set(ByVal Value As Integer)
            ' Every column setter has this shape: do nothing when the value is unchanged, pass the
            ' column name with the old and new values to ValueChanged, store the value, then raise
            ' the column's event.
            If _CaseChargeSentenceSentenceStatusID <> Value Then
                ' ValueChanged must run before the assignment. Afterwards the field already holds
                ' the new value, and the old one could no longer be passed along.
                Me.ValueChanged("CaseChargeSentenceSentenceStatusID", _CaseChargeSentenceSentenceStatusID, Value)
                _CaseChargeSentenceSentenceStatusID = Value
                ' _bSuppressDirty silences only the event; ValueChanged above still runs. For
                ' example, with suppression on, setting the key from 0 to 17 stores 17 and calls
                ' ValueChanged but raises no CaseChargeSentenceSentenceStatusIDChanged.
                If Not _bSuppressDirty Then RaiseEvent CaseChargeSentenceSentenceStatusIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    ''' <summary>ID from tblCaseChargeSentence to which this record is realted.</summary>
    <CategoryAttribute("Database Fields"), _
       DescriptionAttribute("ID from tblCaseChargeSentence to which this record is realted."), _
       DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCaseChargeSentence to which this record is realted.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseChargeSentenceID")> _
    Public Overridable Property CaseChargeSentenceID() As Integer
        Get
            Return _CaseChargeSentenceID
        End Get
        Set(ByVal Value As Integer)
            ' Assigning the current value again, for example 42 over 42, skips ValueChanged and
            ' the event entirely, so repeated loads of an unchanged row report nothing.
            If _CaseChargeSentenceID <> Value Then
                Me.ValueChanged("CaseChargeSentenceID", _CaseChargeSentenceID, Value)
                _CaseChargeSentenceID = Value
                If Not _bSuppressDirty Then RaiseEvent CaseChargeSentenceIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    ''' <summary>ID from tblCaseCharge to which this record is related.</summary>
    <CategoryAttribute("Database Fields"), _
       DescriptionAttribute("ID from tblCaseCharge to which this record is related."), _
       DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblCaseCharge to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseChargeID")> _
    Public Overridable Property CaseChargeID() As Integer
        Get
            Return _CaseChargeID
        End Get
        Set(ByVal Value As Integer)
            If _CaseChargeID <> Value Then
                Me.ValueChanged("CaseChargeID", _CaseChargeID, Value)
                _CaseChargeID = Value
                If Not _bSuppressDirty Then RaiseEvent CaseChargeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    ''' <summary>Casenumber of the case to which this charge is related in sentencestatus.</summary>
    <CategoryAttribute("Database Fields"), _
       DescriptionAttribute("Casenumber of the case to which this charge is related in sentencestatus."), _
       DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Casenumber of the case to which this charge is related in sentencestatus.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CaseNumber")> _
    Public Overridable Property CaseNumber() As String
        Get
            Return _CaseNumber
        End Get
        Set(ByVal Value As String)
            ' Visual Basic string comparison treats Nothing as equal to an empty string. Assigning
            ' Nothing while the field is empty therefore changes nothing and raises no event.
            If _CaseNumber <> Value Then
                ' The limit of 50 matches MaxLength in this property's DBColumn attribute and is
                ' tested on the value before trimming; keep both numbers in step if the column
                ' width changes. An over-long value throws before ValueChanged or the assignment,
                ' so the field keeps its previous content.
                If (Value.Length > 50) Then
                    Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If
                Me.ValueChanged("CaseNumber", _CaseNumber, Value)
                ' The stored text is trimmed, while ValueChanged received the untrimmed Value. For
                ' example, assigning "AB12  " (6 characters) passes the length check, reports
                ' "AB12  " as the new value and stores "AB12".
                _CaseNumber = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent CaseNumberChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    ''' <summary>CaseID of the case to which this charge is related in sentencestatus. Historical data will only have casenumber populated</summary>
    <CategoryAttribute("Database Fields"), _
       DescriptionAttribute("CaseID of the case to which this charge is related in sentencestatus. Historical data will only have casenumber populated"), _
       DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseID of the case to which this charge is related in sentencestatus. Historical data will only have casenumber populated", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID")> _
    Public Overridable Property CaseID() As Integer
        Get
            Return _CaseID
        End Get
        Set(ByVal Value As Integer)
            ' CaseID and CaseNumber are independent fields. The setter accepts 0 like any other
            ' integer and does no lookup between the two.
            If _CaseID <> Value Then
                Me.ValueChanged("CaseID", _CaseID, Value)
                _CaseID = Value
                If Not _bSuppressDirty Then RaiseEvent CaseIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    ''' <summary>ID from table casecharge of the record to which the Sentence status is tied.</summary>
    <CategoryAttribute("Database Fields"), _
       DescriptionAttribute("ID from table casecharge of the record to which the Sentence status is tied."), _
       DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from table casecharge of the record to which the Sentence status is tied.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="TargetCaseChargeID")> _
    Public Overridable Property TargetCaseChargeID() As Integer
        Get
            Return _TargetCaseChargeID
        End Get
        Set(ByVal Value As Integer)
            ' TargetCaseChargeID is stored separately from CaseChargeID. Neither setter reads or
            ' adjusts the other, so the two may hold different or equal IDs.
            If _TargetCaseChargeID <> Value Then
                Me.ValueChanged("TargetCaseChargeID", _TargetCaseChargeID, Value)
                _TargetCaseChargeID = Value
                If Not _bSuppressDirty Then RaiseEvent TargetCaseChargeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    ''' <summary>Type of sentence Status.  LookupGroup = SentenceStatusType JA- JAIL, PB-Probation</summary>
    <CategoryAttribute("Database Fields"), _
       DescriptionAttribute("Type of sentence Status.  LookupGroup = SentenceStatusType JA- JAIL, PB-Probation"), _
       DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Type of sentence Status.  LookupGroup = SentenceStatusType JA- JAIL, PB-Probation", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SentenceStatusType")> _
    Public Overridable Property SentenceStatusType() As String
        Get
            Return _SentenceStatusType
        End Get
        Set(ByVal Value As String)
            If _SentenceStatusType <> Value Then
                ' Same 50-character limit on the untrimmed value as CaseNumber, matching the
                ' DBColumn MaxLength for SentenceStatusType.
                If (Value.Length > 50) Then
                    Throw New MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                End If
                Me.ValueChanged("SentenceStatusType", _SentenceStatusType, Value)
                ' Trimming here means a code assigned with padding, such as "JA " (3 characters),
                ' is stored and read back as "JA".
                _SentenceStatusType = Value.Trim
                If Not _bSuppressDirty Then RaiseEvent SentenceStatusTypeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    ''' <summary>OBTS Data Element:  Sentence Status (pg 109) 1 - Consecutive, 2 - Concurrent, 3 - Coterminous/Concurrent, 4 - Included, 8 - N/A</summary>
    <CategoryAttribute("Database Fields"), _
       DescriptionAttribute("OBTS Data Element:  Sentence Status (pg 109) 1 - Consecutive, 2 - Concurrent, 3 - Coterminous/Concurrent, 4 - Included, 8 - N/A"), _
       DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="OBTS Data Element:  Sentence Status (pg 109) 1 - Consecutive, 2 - Concurrent, 3 - Coterminous/Concurrent, 4 - Included, 8 - N/A", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="SentenceStatus")> _
    Public Overridable Property SentenceStatus() As Integer
        Get
            Return _SentenceStatus
        End Get
        Set(ByVal Value As Integer)
            ' No range check is made: any integer is stored, including values outside the codes
            ' named in the description.
            If _SentenceStatus <> Value Then
                Me.ValueChanged("SentenceStatus", _SentenceStatus, Value)
                _SentenceStatus = Value
                If Not _bSuppressDirty Then RaiseEvent SentenceStatusChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    ''' <summary>Charge count for the sentence status </summary>
    <CategoryAttribute("Database Fields"), _
       DescriptionAttribute("Charge count for the sentence status "), _
       DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Charge count for the sentence status ", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ChargeCount")> _
    Public Overridable Property ChargeCount() As Integer
        Get
            Return _ChargeCount
        End Get
        Set(ByVal Value As Integer)
            ' Zero and negative counts are accepted; the setter only tests whether the value
            ' changed.
            If _ChargeCount <> Value Then
                Me.ValueChanged("ChargeCount", _ChargeCount, Value)
                _ChargeCount = Value
                If Not _bSuppressDirty Then RaiseEvent ChargeCountChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    ''' <summary>Party ID that created this record.</summary>
    <CategoryAttribute("Database Fields"), _
       DescriptionAttribute("Party ID that created this record."), _
       DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            ' The audit columns use the same change-tracking setter as the data columns. Setting
            ' them while _bSuppressDirty is off raises their Changed events like any other field.
            If _CreateByUserID <> Value Then
                Me.ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    ''' <summary>The date/time this record was created.</summary>
    <CategoryAttribute("Database Fields"), _
       DescriptionAttribute("The date/time this record was created."), _
       DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            ' DateTime comparison includes the time of day down to ticks, so a value differing
            ' only in time still counts as a change and fires CreateDateChanged.
            If _CreateDate <> Value Then
                Me.ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    ''' <summary>Party ID that last modified this record.</summary>
    <CategoryAttribute("Database Fields"), _
       DescriptionAttribute("Party ID that last modified this record."), _
       DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If _ModifyByUserID <> Value Then
                Me.ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property


    ''' <summary>The last date/time this record was modified.</summary>
    <CategoryAttribute("Database Fields"), _
       DescriptionAttribute("The last date/time this record was modified."), _
       DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            ' As with CreateDate, re-assigning the identical DateTime does nothing, while any
            ' difference in date or time goes through ValueChanged and the event.
            If _ModifyDate <> Value Then
                Me.ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Base disposal runs first, and then the private global reference is cleared.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' After this line GlobalClass no longer returns the instance's own global object and falls
        ' back to GlobalsShared.
        _GlobalClass = Nothing
    End Sub

End Class  ' *** END Class cBaseCaseChargeSentenceSentenceStatus
