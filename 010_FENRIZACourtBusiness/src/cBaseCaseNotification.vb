' Holds one row of tblCaseNotification, a record of a notification sent on a case, as an abstract
' item built on FENRIZABaseClassItem. Each column has a protected backing field and a property
' whose setter first checks whether the value differs. It then passes the old and new values to
' ValueChanged, stores the value (trimmed for strings) and raises the matching Changed event
' unless _bSuppressDirty is set. String setters for fixed-width columns throw
' MaxLengthExceededException before any state changes. The constructors may keep a per-instance
' global object and database connection, then call Init; GlobalClass falls back to the shared
' global whenever none is kept, including after Dispose clears it.
Option Strict On
Option Explicit On
Imports FENRIZA.Common.Interfaces
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

'''<summary>History of notifications sent on cases. - Individual Row Class for the tblCaseNotification Table</summary>
<Serializable()> _
<FENRIZATableInfo("tblCaseNotification", "History of notifications sent on cases.", FENRIZATableInfo.eClassType.Single, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCaseNotification", CollectionClassName:="cCaseNotifications", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<System.ComponentModel.Category("Foreign Parents")> _
<System.ComponentModel.Description("History of notifications sent on cases. - Individual Row Class for the tblCaseNotification Table")> _
Public MustInherit Class cBaseCaseNotification
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem


#Region "Private Member Variables For CaseNotification Table"

    ''' <summary>
    ''' Holds a global object only when the caller supplied one that is not GlobalsShared. Otherwise
    ''' it stays Nothing, so GlobalClass resolves to the shared instance each time it is read.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Backing store shared by both ID and CaseNotificationID, so writing either property changes
    ''' what the other returns; 0 is the starting value.
    ''' </summary>
    Protected _CaseNotificationID As Int32 = 0
    Protected _CaseID As Int32 = 0
    Protected _NotificationTypeID As Int32 = 0
    Protected _CasePartyID As Int32 = 0
    ''' <summary>
    ''' String fields start as String.Empty rather than Nothing, so each setter's first comparison
    ''' and the Trim on store work on real strings.
    ''' </summary>
    Protected _NotificationNumber As String = String.Empty
    Protected _NotificationMessage As String = String.Empty
    Protected _NotificationStatus As Int32 = 0
    ''' <summary>
    ''' DateTime fields start at DateTime.MinValue. Assigning MinValue to a fresh item therefore
    ''' counts as no change, and no ValueChanged call or event happens.
    ''' </summary>
    Protected _NotificationSentDate As DateTime = DateTime.MinValue
    Protected _NotificationError As String = String.Empty
    Protected _Email As String = String.Empty
    Protected _Subject As String = String.Empty
    Protected _CreateByUserID As Int32 = 0
    Protected _CreateDate As DateTime = DateTime.MinValue
    Protected _ModifyByUserID As Int32 = 0
    Protected _ModifyDate As DateTime = DateTime.MinValue
    ''' <summary>
    ''' Body, unlike the other string columns with a fixed width, has no length limit in its setter
    ''' because its column is unbounded.
    ''' </summary>
    Protected _Body As String = String.Empty
    Protected _Footer As String = String.Empty
    Protected _FromAddress As String = String.Empty
    Protected _ToAddress As String = String.Empty
    Protected _Comments As String = String.Empty


#End Region

#Region "Constructors"

    '''<summary>Constructor for single object with a db connection and global object</summary>
    '''<param name="pDB">(DB Object) to specify a specific database connection to use, if Nothing, then the shared database connection will be used</param>
    '''<param name="pGlobal">(cGlobal Object) to specify a specific application location to preform tasks, if Nothing, then the shared global object will be used</param>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' The connection goes to the base constructor first; the shared-versus-instance choices
        ' below then work on an already-built base item.
        MyBase.New(pDB)
        ' A supplied global that is the same object as GlobalsShared is not stored. _GlobalClass
        ' stays Nothing and GlobalClass keeps following whatever GlobalsShared holds when it is
        ' read.
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then _GlobalClass = pGlobal ' Set to supplied, so its not the default global
        ' _DB_ is assigned only for a connection other than DataBaseShared; passing Nothing or the
        ' shared connection leaves _DB_ as the base constructor left it.
        If Not pDB Is DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Init runs last, after the global and connection are chosen. Because Init is overridable,
        ' a derived override also runs here, before the derived class's own constructor body.
        Init()
    End Sub

    '''<summary>Constructor for single or collection object without db connection or gloabl object or existing user settings</summary>
    Public Sub New()
        ' The base parameterless constructor runs implicitly before this line, so no global or
        ' connection is kept, and GlobalClass returns GlobalsShared.
        Init()
    End Sub

    '''<summary>Initializes all the member variables to their defaults, called with all Constructors</summary>
    Public Overrides Sub Init()
        ' Base defaults are applied first, so the assignment that follows is the value left in
        ' place for this item.
        MyBase.Init()
        ' This row type reports no child table; a derived Init that calls MyBase.Init inherits
        ' this setting.
        _HasChildTable = False
    End Sub

    '''<summary>Shortcut to Global Object Specified to it's Default value if Nothing</summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' If returns _GlobalClass when it is not Nothing, otherwise GlobalsShared. For
            ' example, an item built with New(), or one already disposed, reports GlobalsShared.
            Return If(_GlobalClass, GlobalsShared)
        End Get
    End Property

#End Region

#Region "Object Specific - Properties"

    ''' <summary>
    ''' Hidden from property grids and data binding; the property exposes the owning collection, not
    ''' a column value.
    ''' </summary>
    <System.ComponentModel.Bindable(False)> _
       <System.ComponentModel.ListBindable(False)> _
       <System.ComponentModel.Browsable(False)> _
       <System.ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCaseNotifications() As FENRIZA.Court.Business.cCaseNotifications
        Get
            ' CType casts the base ParentCollection: a Nothing parent yields Nothing, and a parent
            ' that is not a cCaseNotifications throws InvalidCastException.
            Return CType(ParentCollection, FENRIZA.Court.Business.cCaseNotifications)
        End Get
    End Property

    ''' <summary>
    ''' ID reads and writes the same field as CaseNotificationID but skips ValueChanged and the
    ''' change event. Setting ID therefore never reports a change or raises
    ''' CaseNotificationIDChanged.
    ''' </summary>
    Public Overrides Property ID() As Int32
        Get
            Return _CaseNotificationID
        End Get
        Set(ByVal value As Int32)
            ' Direct assignment: no comparison, no ValueChanged call and no event, even when the
            ' value differs.
            _CaseNotificationID = value
        End Set
    End Property

#End Region


#Region "DB Fields"

    ''' <summary>
    ''' Each Changed event is raised only by its property's setter, after the new value is stored,
    ''' when the value differed and _bSuppressDirty is False. Handlers receive this item as sender
    ''' and EventArgs.Empty.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""CaseNotificationID"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event CaseNotificationIDChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""CaseID"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event CaseIDChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""NotificationTypeID"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event NotificationTypeIDChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""CasePartyID"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event CasePartyIDChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""NotificationNumber"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event NotificationNumberChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""NotificationMessage"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event NotificationMessageChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""NotificationStatus"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event NotificationStatusChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""NotificationSentDate"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event NotificationSentDateChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""NotificationError"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event NotificationErrorChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""Email"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event EmailChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""Subject"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event SubjectChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler
    ''' <summary>
    ''' The string-column events below follow the same rule; a handler that reads the property sees
    ''' the trimmed value, not the one that was assigned.
    ''' </summary>
    <System.ComponentModel.Description("Event fired when the value in the ""Body"" property changes.")> _
       <System.ComponentModel.Category("Field Change Events")> _
       Public Event BodyChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""Footer"" property changes.")> _
       <System.ComponentModel.Category("Field Change Events")> _
       Public Event FooterChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""FromAddress"" property changes.")> _
       <System.ComponentModel.Category("Field Change Events")> _
       Public Event FromAddressChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""ToAddress"" property changes.")> _
       <System.ComponentModel.Category("Field Change Events")> _
       Public Event ToAddressChanged As EventHandler
    <System.ComponentModel.Description("Event fired when the value in the ""Comments"" property changes.")> _
       <System.ComponentModel.Category("Field Change Events")> _
       Public Event CommentsChanged As EventHandler

    ''' <summary>
    ''' Primary key column; its first DBColumn argument is False, while every other column in this
    ''' class passes True.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(False, System.Data.DbType.Int32, Description:="Primary key/identity field for tblCaseNotification.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseNotificationID", PrimaryKey:=True)> _
     <System.ComponentModel.Description("Primary key/identity field for tblCaseNotification.")> _
     <System.ComponentModel.Category("Database Fields")> _
     Public Overridable Property CaseNotificationID() As Integer
        Get
            Return _CaseNotificationID
        End Get
        Set(ByVal Value As Integer)
            ' Integer setters use plain equality, so assigning the current value does nothing:
            ' there is no ValueChanged call and no event.
            If Not _CaseNotificationID = Value Then
                ' ValueChanged receives the old value before the field is overwritten; moving this
                ' call after the assignment would pass the new value as both old and new.
                ValueChanged("CaseNotificationID", _CaseNotificationID, Value)
                _CaseNotificationID = Value
                ' _bSuppressDirty silences only the event. ValueChanged above has already been
                ' called and the field has already changed.
                If Not _bSuppressDirty Then RaiseEvent CaseNotificationIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The column default ((0)) matches the field's initial value of 0, so a new item and a new row
    ''' start with the same CaseID.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, Description:="CaseID from tblCase to link notifications to cases.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CaseID", PrimaryKey:=False)> _
     <System.ComponentModel.Description("CaseID from tblCase to link notifications to cases.")> _
     <System.ComponentModel.Category("Database Fields")> _
     Public Overridable Property CaseID() As Integer
        Get
            Return _CaseID
        End Get
        Set(ByVal Value As Integer)
            If Not _CaseID = Value Then
                ValueChanged("CaseID", _CaseID, Value)
                _CaseID = Value
                If Not _bSuppressDirty Then RaiseEvent CaseIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, Description:="NotificationTypeID from tblNotificationType.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="NotificationTypeID", PrimaryKey:=False)> _
     <System.ComponentModel.Description("NotificationTypeID from tblNotificationType.")> _
     <System.ComponentModel.Category("Database Fields")> _
     Public Overridable Property NotificationTypeID() As Integer
        Get
            Return _NotificationTypeID
        End Get
        Set(ByVal Value As Integer)
            If Not _NotificationTypeID = Value Then
                ValueChanged("NotificationTypeID", _NotificationTypeID, Value)
                _NotificationTypeID = Value
                If Not _bSuppressDirty Then RaiseEvent NotificationTypeIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, Description:="CasePartyID of the party notification was sent to.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CasePartyID", PrimaryKey:=False)> _
     <System.ComponentModel.Description("CasePartyID of the party notification was sent to.")> _
     <System.ComponentModel.Category("Database Fields")> _
     Public Overridable Property CasePartyID() As Integer
        Get
            Return _CasePartyID
        End Get
        Set(ByVal Value As Integer)
            If Not _CasePartyID = Value Then
                ValueChanged("CasePartyID", _CasePartyID, Value)
                _CasePartyID = Value
                If Not _bSuppressDirty Then RaiseEvent CasePartyIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' AnsiString column with MaxLength 50; the setter enforces the same 50-character limit.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.AnsiString, Description:="Phone number notification was sent to.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="NotificationNumber", PrimaryKey:=False)> _
     <System.ComponentModel.Description("Phone number notification was sent to.")> _
     <System.ComponentModel.Category("Database Fields")> _
     Public Overridable Property NotificationNumber() As String
        Get
            Return _NotificationNumber
        End Get
        Set(ByVal Value As String)
            ' The comparison uses the raw value. With "555" stored, assigning "555 " counts as a
            ' change, even though Trim stores "555" again. Under VB string comparison Nothing
            ' equals an empty string, so Nothing is ignored while the field is empty; otherwise
            ' Value.Length throws NullReferenceException.
            If Not _NotificationNumber = Value Then
                ' Length is checked before trimming and before any state changes, so a failed set
                ' leaves the field untouched and raises nothing. For example, 49 characters plus
                ' two trailing spaces (51) throws, although only 49 would have been stored.
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ' ValueChanged receives the untrimmed Value, while the field below stores the
                ' trimmed one.
                ValueChanged("NotificationNumber", _NotificationNumber, Value)
                ' Leading and trailing whitespace is removed on every store, so "  555 " is kept
                ' as "555".
                _NotificationNumber = Value.Trim()
                If Not _bSuppressDirty Then RaiseEvent NotificationNumberChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' MaxLength -1 marks an unbounded varchar column, so this setter has no length check.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.AnsiString, Description:="Message sent in notification.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="NotificationMessage", PrimaryKey:=False)> _
     <System.ComponentModel.Description("Message sent in notification.")> _
     <System.ComponentModel.Category("Database Fields")> _
     Public Overridable Property NotificationMessage() As String
        Get
            Return _NotificationMessage
        End Get
        Set(ByVal Value As String)
            If Not _NotificationMessage = Value Then
                ValueChanged("NotificationMessage", _NotificationMessage, Value)
                ' When the field holds text and Value is Nothing, Trim throws
                ' NullReferenceException after ValueChanged has already been called.
                _NotificationMessage = Value.Trim()
                If Not _bSuppressDirty Then RaiseEvent NotificationMessageChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The setter stores any Int32. The 0, 1 and 2 meanings come only from the column description,
    ''' and nothing here restricts the range.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, Description:="Status of the notification.  0 = Not Sent, 1 = Sent, 2 = Error.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="NotificationStatus", PrimaryKey:=False)> _
     <System.ComponentModel.Description("Status of the notification.  0 = Not Sent, 1 = Sent, 2 = Error.")> _
     <System.ComponentModel.Category("Database Fields")> _
     Public Overridable Property NotificationStatus() As Integer
        Get
            Return _NotificationStatus
        End Get
        Set(ByVal Value As Integer)
            If Not _NotificationStatus = Value Then
                ValueChanged("NotificationStatus", _NotificationStatus, Value)
                _NotificationStatus = Value
                If Not _bSuppressDirty Then RaiseEvent NotificationStatusChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' DateTime.MinValue is this field's state until a date is assigned; the setter accepts any
    ''' DateTime without a range check.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.DateTime, Description:="Date/time notification was sent.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="NotificationSentDate", PrimaryKey:=False)> _
     <System.ComponentModel.Description("Date/time notification was sent.")> _
     <System.ComponentModel.Category("Database Fields")> _
     Public Overridable Property NotificationSentDate() As DateTime
        Get
            Return _NotificationSentDate
        End Get
        Set(ByVal Value As DateTime)
            ' DateTime.Equals compares ticks only. Two values with equal ticks but a different
            ' Kind count as the same, so no change is reported.
            If Not _NotificationSentDate.Equals(Value) Then
                ValueChanged("NotificationSentDate", _NotificationSentDate, Value)
                _NotificationSentDate = Value
                If Not _bSuppressDirty Then RaiseEvent NotificationSentDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Unbounded column like NotificationMessage: the setter has no length check, and the stored
    ''' text is trimmed.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.AnsiString, Description:="Error text if notification received error when sending.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="NotificationError", PrimaryKey:=False)> _
     <System.ComponentModel.Description("Error text if notification received error when sending.")> _
     <System.ComponentModel.Category("Database Fields")> _
     Public Overridable Property NotificationError() As String
        Get
            Return _NotificationError
        End Get
        Set(ByVal Value As String)
            If Not _NotificationError = Value Then
                ValueChanged("NotificationError", _NotificationError, Value)
                _NotificationError = Value.Trim()
                If Not _bSuppressDirty Then RaiseEvent NotificationErrorChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Marked Obsolete, so code that uses this property is flagged at build time; the property
    ''' still reads and writes normally.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.AnsiString, Description:="", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Email", PrimaryKey:=False)> _
     <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
     <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
     <System.ComponentModel.Category("Database Fields")> _
          Public Overridable Property Email() As String
        Get
            Return _Email
        End Get
        Set(ByVal Value As String)
            If Not _Email = Value Then
                ' The limit of 50 matches MaxLength in the DBColumn attribute above; the two
                ' numbers must change together if the column is widened.
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("Email", _Email, Value)
                _Email = Value.Trim()
                If Not _bSuppressDirty Then RaiseEvent EmailChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Obsolete like Email, with a 500-character limit that matches its DBColumn MaxLength.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.AnsiString, Description:="", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Subject", PrimaryKey:=False)> _
     <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
     <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
     <System.ComponentModel.Category("Database Fields")> _
          Public Overridable Property Subject() As String
        Get
            Return _Subject
        End Get
        Set(ByVal Value As String)
            If Not _Subject = Value Then
                ' A 501-character subject throws even if the characters past 500 are only trailing
                ' spaces, because the check runs before Trim.
                If Value.Length > 500 Then Throw New ElvaRo.MaxLengthExceededException(Value, 500, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("Subject", _Subject, Value)
                _Subject = Value.Trim()
                If Not _bSuppressDirty Then RaiseEvent SubjectChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' The audit columns are plain settable fields; nothing in this class fills in the user IDs or
    ''' dates on its own.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, Description:="The user that created this record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID", PrimaryKey:=False)> _
     <System.ComponentModel.Description("The user that created this record.")> _
     <System.ComponentModel.Category("Database Fields")> _
     Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            If Not _CreateByUserID = Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Compared with DateTime.Equals like the other date columns, so only a tick difference counts
    ''' as a change.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.DateTime, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate", PrimaryKey:=False)> _
     <System.ComponentModel.Description("The date/time this record was created.")> _
     <System.ComponentModel.Category("Database Fields")> _
     Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            If Not _CreateDate.Equals(Value) Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same pattern as CreateByUserID: plain equality, ValueChanged and then the event.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.Int32, Description:="The last user to modify this record. ", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID", PrimaryKey:=False)> _
     <System.ComponentModel.Description("The last user to modify this record. ")> _
     <System.ComponentModel.Category("Database Fields")> _
     Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If Not _ModifyByUserID = Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same DateTime pattern as CreateDate, with MinValue as the starting value.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.DateTime, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate", PrimaryKey:=False)> _
     <System.ComponentModel.Description("The last date/time this record was modified.")> _
     <System.ComponentModel.Category("Database Fields")> _
     Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            If Not _ModifyDate.Equals(Value) Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Obsolete and unbounded (MaxLength -1), so unlike Footer it has no length check, only the
    ''' trim on store.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.AnsiString, Description:="", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Body", PrimaryKey:=False)> _
     <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
     <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
     <System.ComponentModel.Category("Database Fields")> _
          Public Overridable Property Body() As String
        Get
            Return _Body
        End Get
        Set(ByVal Value As String)
            If Not _Body = Value Then
                ValueChanged("Body", _Body, Value)
                _Body = Value.Trim()
                If Not _bSuppressDirty Then RaiseEvent BodyChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Obsolete, with a 50-character limit enforced in the setter before the value is trimmed.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.AnsiString, Description:="", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Footer", PrimaryKey:=False)> _
     <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
     <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
     <System.ComponentModel.Category("Database Fields")> _
          Public Overridable Property Footer() As String
        Get
            Return _Footer
        End Get
        Set(ByVal Value As String)
            If Not _Footer = Value Then
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("Footer", _Footer, Value)
                _Footer = Value.Trim()
                If Not _bSuppressDirty Then RaiseEvent FooterChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Obsolete, with a 50-character limit; values such as " a@b " are stored without their
    ''' surrounding spaces.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.AnsiString, Description:="", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FromAddress", PrimaryKey:=False)> _
     <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
     <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
     <System.ComponentModel.Category("Database Fields")> _
          Public Overridable Property FromAddress() As String
        Get
            Return _FromAddress
        End Get
        Set(ByVal Value As String)
            If Not _FromAddress = Value Then
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("FromAddress", _FromAddress, Value)
                _FromAddress = Value.Trim()
                If Not _bSuppressDirty Then RaiseEvent FromAddressChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Same rules as FromAddress: checked against 50 characters before trimming, then stored
    ''' trimmed.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.AnsiString, Description:="", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ToAddress", PrimaryKey:=False)> _
     <System.ComponentModel.Description("NO FIELD DESCRIPTION IN DATABASE")> _
     <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
     <System.ComponentModel.Category("Database Fields")> _
          Public Overridable Property ToAddress() As String
        Get
            Return _ToAddress
        End Get
        Set(ByVal Value As String)
            If Not _ToAddress = Value Then
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("ToAddress", _ToAddress, Value)
                _ToAddress = Value.Trim()
                If Not _bSuppressDirty Then RaiseEvent ToAddressChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Longest bounded column in the class; the setter limit of 2500 mirrors the attribute's
    ''' MaxLength.
    ''' </summary>
    <FENRIZA.SharedRemoting.Attributes.DBColumn(True, System.Data.DbType.AnsiString, Description:="Allow Comments to a related Notification", MaxLength:=2500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Comments", PrimaryKey:=False)> _
     <System.ComponentModel.Description("Allow Comments to a related Notification")> _
     <System.ComponentModel.Category("Database Fields")> _
     Public Overridable Property Comments() As String
        Get
            Return _Comments
        End Get
        Set(ByVal Value As String)
            If Not _Comments = Value Then
                ' The 2500 here must stay in step with the attribute's MaxLength; 2501 characters,
                ' spaces included, throws before any state changes.
                If Value.Length > 2500 Then Throw New ElvaRo.MaxLengthExceededException(Value, 2500, GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)
                ValueChanged("Comments", _Comments, Value)
                ' Stored trimmed like every other string column, so a handler of CommentsChanged
                ' sees the trimmed text.
                _Comments = Value.Trim()
                If Not _bSuppressDirty Then RaiseEvent CommentsChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property


#End Region

#Region "IDisposable Support"

    '''<summary>Dispose(disposing As Boolean) executes in two distinct scenarios.</summary>
    '''<param name="disposing">If disposing equals true, the method has been called directly or indirectly by a user's code. Managed, and unmanaged resources can be disposed.</param>
    '''<remarks>If disposing equals false, the method has been called by the runtime from inside the finalizer and you should not reference other objects. Only unmanaged resources can be disposed.</remarks>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Base disposal runs first, and the per-instance global is dropped afterwards. From then
        ' on GlobalClass returns GlobalsShared, not the global given at construction.
        MyBase.Dispose(disposing)
        ' Clearing the field only releases this item's reference; it does not dispose the global
        ' object itself.
        _GlobalClass = Nothing
    End Sub


#End Region


End Class
