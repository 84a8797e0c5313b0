Imports MDB = FENRIZA.SharedRemoting

#Region "cBaseNotificationType Class"
<Serializable()> _
<MDB.Attributes.FENRIZATableInfo("tblNotificationType", "Notification type admin table for  text and email notifications.", MDB.Attributes.FENRIZATableInfo.eClassType.Table, MDB.Attributes.FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cNotificationType", CollectionClassName:="cNotificationTypes", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<ComponentModel.Category("Foreign Parents")> _
<ComponentModel.Description("Notification type admin table for  text and email notifications. - Individual Row Class for the tblNotificationType Table")> _
Public MustInherit Class cBaseNotificationType
	Inherits MDB.FENRIZABaseClassItem

#Region "Base Table Constructor - to be included in cBaseFlatFileObject derived classes."
            ''' <summary>
            ''' This holds a globals instance only when the constructor was given one that is not
            ''' CourtDataLayer.GlobalsShared.
            ''' </summary>
            Protected _GlobalClass As cGlobal = Nothing
            Public ReadOnly Property GlobalClass() As cGlobal
                Get
                    ' A private globals instance wins when one is held. Otherwise the shared one
                    ' is returned, which is the case after the parameterless constructor and after
                    ' Dispose has cleared the field.
                    If Not _GlobalClass Is Nothing Then Return _GlobalClass
                    Return CourtDataLayer.GlobalsShared
                End Get
            End Property

  ''' <summary>
  ''' pGlobal is kept only when it is not Nothing and is not CourtDataLayer.GlobalsShared, so
  ''' passing the shared globals leaves _GlobalClass empty and GlobalClass keeps resolving to the
  ''' shared instance. pDB is handed to the base constructor in every case but is written to _DB_
  ''' only when it is neither Nothing nor CourtDataLayer.DataBaseShared. Init runs last, after both
  ''' assignments.
  ''' </summary>
  Public Sub New(ByVal pDB As MDB.FENRIZADataBase, ByVal pGlobal As cGlobal)
    MyBase.New(pDB)
	'Initialize Class
	If Not pGlobal Is Nothing AndAlso (Not pGlobal Is CourtDataLayer.GlobalsShared) Then _GlobalClass = pGlobal
    If Not pDB Is CourtDataLayer.DataBaseShared AndAlso Not pDB Is Nothing Then
      _DB_ = pDB
    End If
    Init()
  End Sub
#End Region

	''' <summary>
	''' Basic New
	''' </summary>
	Public Sub New()
		' This constructor stores no database or globals of its own. GlobalClass therefore returns
		' the shared instance unless a derived Init assigns _GlobalClass.
		MyBase.New()
		'Initialize Class
		Init()
	End Sub


	''' <summary>
	''' Initialize Class - called from New
	''' </summary>
	Public Overrides Sub Init()
		MyBase.Init()
		' This is set after MyBase.Init, so the value left in place is False whatever the base
		' initialization assigns.
		_HasChildTable = False
	End Sub

#Region "Parent Classes"

	#Region "Parent Collection Objects"
	''' <summary>
	''' Parent cNotificationTypes
	''' </summary>
<ComponentModel.Bindable(False), ComponentModel.ListBindable(False), ComponentModel.Browsable(False), ComponentModel.Description("Parent Type Collection, if Available")>
	Public Overridable ReadOnly Property ParentNotificationTypes() As cNotificationTypes
		Get
			' DirectCast throws InvalidCastException when the owning collection is of another
			' type. When there is no parent collection it returns Nothing.
			Return DirectCast(ParentCollection, cNotificationTypes)
		End Get
	End Property

	#End Region

#End Region

#Region "Child Classes"
#End Region

#Region "Properties"
	''' <summary>
	''' Override ID to return the primary key, the data entry associated with the object... overridden by Table classes
	''' </summary>
	Public Overrides Property ID() As Integer
		Get
			Return _NotificationTypeID
		End Get
		Set(ByVal value As Integer)
			' ID reads and writes the same field as NotificationTypeID, but this setter skips the
			' equality check, ValueChanged and NotificationTypeIDChanged. A key set through ID is
			' therefore not passed to ValueChanged and raises no event, while the same change
			' through NotificationTypeID does both.
			_NotificationTypeID = value
		End Set
	End Property

#Region "Database Fields"
	#Region "Table Level Constants"

	Protected _NotificationTypeID As Integer = 0

	''' <summary>
	''' The column description defines 1 as text and 2 as email. The default 0 matches neither until
	''' a value is assigned.
	''' </summary>
	Protected _NotificationType As Short = 0

	Protected _Description As String = String.Empty

	Protected _Subject As String = String.Empty

	Protected _Message As String = String.Empty

	Protected _SendToCasePartyTypes As String = String.Empty

	''' <summary>
	''' The field default 0 matches the column default ((0)) declared for QueryID, and likewise for
	''' ReportID, so a new object and a new row start with the same value.
	''' </summary>
	Protected _QueryID As Integer = 0

	Protected _Frequency As String = String.Empty

	Protected _Recurrence As String = String.Empty

	Protected _DailyFrequency As String = String.Empty

	''' <summary>
	''' The date fields start at Date.MinValue and the integer fields at 0 until they are assigned.
	''' </summary>
	Protected _LastRunDate As Date = Date.MinValue

	Protected _ReportID As Integer = 0

	Protected _ExportShare As String = String.Empty

	Protected _PrinterName As String = String.Empty

	Protected _CreateByUserID As Integer = 0

	Protected _CreateDate As Date = Date.MinValue

	Protected _ModifyByUserID As Integer = 0

	Protected _ModifyDate As Date = Date.MinValue

	Protected _DurationStartDate As Date = Date.MinValue

	Protected _DurationEndDate As Date = Date.MinValue

	#End Region
	#Region "Events"
	''' <summary>
	''' Event fired when the value in the "NotificationTypeID" property changes.
	''' </summary>
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""NotificationTypeID"" property changes.")> _
	Public Event NotificationTypeIDChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "NotificationType" property changes.
	''' </summary>
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""NotificationType"" property changes.")> _
	Public Event NotificationTypeChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "Description" property changes.
	''' </summary>
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""Description"" property changes.")> _
	Public Event DescriptionChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "Subject" property changes.
	''' </summary>
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""Subject"" property changes.")> _
	Public Event SubjectChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "Message" property changes.
	''' </summary>
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""Message"" property changes.")> _
	Public Event MessageChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "SendToCasePartyTypes" property changes.
	''' </summary>
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""SendToCasePartyTypes"" property changes.")> _
	Public Event SendToCasePartyTypesChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "QueryID" property changes.
	''' </summary>
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""QueryID"" property changes.")> _
	Public Event QueryIDChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "Frequency" property changes.
	''' </summary>
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""Frequency"" property changes.")> _
	Public Event FrequencyChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "Recurrence" property changes.
	''' </summary>
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""Recurrence"" property changes.")> _
	Public Event RecurrenceChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "DailyFrequency" property changes.
	''' </summary>
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""DailyFrequency"" property changes.")> _
	Public Event DailyFrequencyChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "LastRunDate" property changes.
	''' </summary>
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""LastRunDate"" property changes.")> _
	Public Event LastRunDateChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "ReportID" property changes.
	''' </summary>
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""ReportID"" property changes.")> _
	Public Event ReportIDChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "ExportShare" property changes.
	''' </summary>
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""ExportShare"" property changes.")> _
	Public Event ExportShareChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "PrinterName" property changes.
	''' </summary>
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""PrinterName"" property changes.")> _
	Public Event PrinterNameChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "CreateByUserID" property changes.
	''' </summary>
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
	Public Event CreateByUserIDChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "CreateDate" property changes.
	''' </summary>
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
	Public Event CreateDateChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "ModifyByUserID" property changes.
	''' </summary>
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
	Public Event ModifyByUserIDChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "ModifyDate" property changes.
	''' </summary>
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
	Public Event ModifyDateChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "DurationStartDate" property changes.
	''' </summary>
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""DurationStartDate"" property changes.")> _
	Public Event DurationStartDateChanged As EventHandler
	''' <summary>
	''' Event fired when the value in the "DurationEndDate" property changes.
	''' </summary>
	<ComponentModel.Category("Field Change Events"), ComponentModel.Description("Event fired when the value in the ""DurationEndDate"" property changes.")> _
	Public Event DurationEndDateChanged As EventHandler
	#End Region
	#Region "Public Properties"

	''' <summary>
	''' Primary key of tblNotification
	''' </summary>
	<MDB.Attributes.DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key of tblNotification", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="NotificationTypeID"), ComponentModel.Category("Database Fields"), _
	 ComponentModel.Description("Primary key of tblNotification")> _
	Public Overridable Property NotificationTypeID() As Integer
		Get
			Return _NotificationTypeID
		End Get
		Set(ByVal value As Integer)
		' Every setter in this class follows the same order. It leaves early on an equal value, so
		' nothing is recorded and no event fires. It then calls ValueChanged while the field still
		' holds the old value, assigns the new one, and only then raises the change event, so
		' handlers read the new value. _bSuppressDirty silences only the event; ValueChanged still
		' runs.
		If _NotificationTypeID = value Then Exit Property
			ValueChanged("NotificationTypeID", _NotificationTypeID, value)
				_NotificationTypeID = value
			If Not _bSuppressDirty Then RaiseEvent NotificationTypeIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' 1 = Text, 2 = Email
	''' </summary>
	<MDB.Attributes.DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="1 = Text, 2 = Email", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="NotificationType"), ComponentModel.Category("Database Fields"), _
	 ComponentModel.Description("1 = Text, 2 = Email")> _
	Public Overridable Property NotificationType() As Short
		Get
			Return _NotificationType
		End Get
		Set(ByVal value As Short)
		If _NotificationType = value Then Exit Property
			ValueChanged("NotificationType", _NotificationType, value)
				_NotificationType = value
			If Not _bSuppressDirty Then RaiseEvent NotificationTypeChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' The description of this notication type.
	''' </summary>
	<MDB.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The description of this notication type.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Description"), ComponentModel.Category("Database Fields"), _
	 ComponentModel.Description("The description of this notication type.")> _
	Public Overridable Property Description() As String
		Get
			Return _Description
		End Get
		Set(ByVal value As String)
		' VB compares Nothing as equal to an empty string, so setting Nothing while the field is
		' empty leaves here with no effect. If the field holds text, Nothing gets past this line
		' and value.Length throws NullReferenceException. The comparison and the length check both
		' use the untrimmed value, so padding counts toward the 255 limit. For example, 250
		' characters followed by 6 spaces is 256 long and throws, although the trimmed text would
		' be 250.
		If _Description = value Then Exit Property
			If value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(value, 255, Me.GetTableName, Reflection.MethodBase.GetCurrentMethod.Name)
			ValueChanged("Description", _Description, value)
				' Leading and trailing spaces are removed before storing, so the getter can return
				' a shorter string than the one assigned. The same applies to Subject, Frequency,
				' Recurrence, DailyFrequency, ExportShare and PrinterName.
				_Description = value.Trim
			If Not _bSuppressDirty Then RaiseEvent DescriptionChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' Subject to use in the notification (email only)
	''' </summary>
	<MDB.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Subject to use in the notification (email only)", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Subject"), ComponentModel.Category("Database Fields"), _
	 ComponentModel.Description("Subject to use in the notification (email only)")> _
	Public Overridable Property Subject() As String
		Get
			Return _Subject
		End Get
		Set(ByVal value As String)
		If _Subject = value Then Exit Property
			' Subject uses the same 255-character rule as Description. The check runs on the
			' untrimmed value, so trailing spaces can push an otherwise fitting subject over the
			' limit.
			If value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(value, 255, Me.GetTableName, Reflection.MethodBase.GetCurrentMethod.Name)
			ValueChanged("Subject", _Subject, value)
				_Subject = value.Trim
			If Not _bSuppressDirty Then RaiseEvent SubjectChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' The email body template to compose from.
	''' </summary>
	<MDB.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="The email body template to compose from.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Message"), ComponentModel.Category("Database Fields"), _
	 ComponentModel.Description("The email body template to compose from.")> _
	Public Overridable Property Message() As String
		Get
			Return _Message
		End Get
		Set(ByVal value As String)
		' This setter has no length check because the column is declared with MaxLength -1, so
		' only trimming applies. If the field holds text and value is Nothing, ValueChanged is
		' called first and value.Trim then throws NullReferenceException.
		If _Message = value Then Exit Property
			ValueChanged("Message", _Message, value)
				_Message = value.Trim
			If Not _bSuppressDirty Then RaiseEvent MessageChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' A comma-delimited list of CasePartyTypes to send notifications of this type to.
	''' </summary>
	<MDB.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="A comma-delimited list of CasePartyTypes to send notifications of this type to.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SendToCasePartyTypes"), ComponentModel.Category("Database Fields"), _
	 ComponentModel.Description("A comma-delimited list of CasePartyTypes to send notifications of this type to.")> _
	Public Overridable Property SendToCasePartyTypes() As String
		Get
			Return _SendToCasePartyTypes
		End Get
		Set(ByVal value As String)
		' Like Message, this column is declared with MaxLength -1, so there is no length check.
		' The comma-delimited list is stored as given apart from trimming; entries are not split,
		' checked or de-duplicated here.
		If _SendToCasePartyTypes = value Then Exit Property
			ValueChanged("SendToCasePartyTypes", _SendToCasePartyTypes, value)
				_SendToCasePartyTypes = value.Trim
			If Not _bSuppressDirty Then RaiseEvent SendToCasePartyTypesChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' QueryID from tblQuery, used to select list of cases notification should be sent to.
	''' </summary>
	<MDB.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="QueryID from tblQuery, used to select list of cases notification should be sent to.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="QueryID"), ComponentModel.Category("Database Fields"), _
	 ComponentModel.Description("QueryID from tblQuery, used to select list of cases notification should be sent to.")> _
	Public Overridable Property QueryID() As Integer
		Get
			Return _QueryID
		End Get
		Set(ByVal value As Integer)
		If _QueryID = value Then Exit Property
			ValueChanged("QueryID", _QueryID, value)
				_QueryID = value
			If Not _bSuppressDirty Then RaiseEvent QueryIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' Comma delimited list of times notification should be sent.  Daily, Weekly, Monthly (d,w,m).
	''' </summary>
	<MDB.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Comma delimited list of times notification should be sent.  Daily, Weekly, Monthly (d,w,m).", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Frequency"), ComponentModel.Category("Database Fields"), _
	 ComponentModel.Description("Comma delimited list of times notification should be sent.  Daily, Weekly, Monthly (d,w,m).")> _
	Public Overridable Property Frequency() As String
		Get
			Return _Frequency
		End Get
		Set(ByVal value As String)
		If _Frequency = value Then Exit Property
			' The setters for Frequency, Recurrence and DailyFrequency check only the
			' 255-character limit and trim. The formats given in their column descriptions, such
			' as d, w or m, days 0-6, or the e and s forms, are not validated here, so any text up
			' to the limit is accepted.
			If value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(value, 255, Me.GetTableName, Reflection.MethodBase.GetCurrentMethod.Name)
			ValueChanged("Frequency", _Frequency, value)
				_Frequency = value.Trim
			If Not _bSuppressDirty Then RaiseEvent FrequencyChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' Days of the week to run (0-6), can be multiple values, comma seperated
	''' </summary>
	<MDB.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Days of the week to run (0-6), can be multiple values, comma seperated", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Recurrence"), ComponentModel.Category("Database Fields"), _
	 ComponentModel.Description("Days of the week to run (0-6), can be multiple values, comma seperated")> _
	Public Overridable Property Recurrence() As String
		Get
			Return _Recurrence
		End Get
		Set(ByVal value As String)
		If _Recurrence = value Then Exit Property
			If value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(value, 255, Me.GetTableName, Reflection.MethodBase.GetCurrentMethod.Name)
			ValueChanged("Recurrence", _Recurrence, value)
				_Recurrence = value.Trim
			If Not _bSuppressDirty Then RaiseEvent RecurrenceChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' Daily Frequency:  ex. e, 1, hr, 12:00 pm, 5:00 pm (every hour starting at 12 ending at 12:30) - ex. s, 5:00pm, 7:00pm (run at 5pm and 7pm)
	''' </summary>
	<MDB.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Daily Frequency:  ex. e, 1, hr, 12:00 pm, 5:00 pm (every hour starting at 12 ending at 12:30) - ex. s, 5:00pm, 7:00pm (run at 5pm and 7pm)", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DailyFrequency"), ComponentModel.Category("Database Fields"), _
	 ComponentModel.Description("Daily Frequency:  ex. e, 1, hr, 12:00 pm, 5:00 pm (every hour starting at 12 ending at 12:30) - ex. s, 5:00pm, 7:00pm (run at 5pm and 7pm)")> _
	Public Overridable Property DailyFrequency() As String
		Get
			Return _DailyFrequency
		End Get
		Set(ByVal value As String)
		If _DailyFrequency = value Then Exit Property
			If value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(value, 255, Me.GetTableName, Reflection.MethodBase.GetCurrentMethod.Name)
			ValueChanged("DailyFrequency", _DailyFrequency, value)
				_DailyFrequency = value.Trim
			If Not _bSuppressDirty Then RaiseEvent DailyFrequencyChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' Date/time notification was last sent.
	''' </summary>
	<MDB.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date/time notification was last sent.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="LastRunDate"), ComponentModel.Category("Database Fields"), _
	 ComponentModel.Description("Date/time notification was last sent.")> _
	Public Overridable Property LastRunDate() As Date
		Get
			Return _LastRunDate
		End Get
		Set(ByVal value As Date)
		' Date equality compares the full tick count, so a value that differs only by a fraction
		' of a second counts as a change and raises the event. This holds for every Date property
		' in this class.
		If _LastRunDate = value Then Exit Property
			ValueChanged("LastRunDate", _LastRunDate, value)
				_LastRunDate = value
			If Not _bSuppressDirty Then RaiseEvent LastRunDateChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' If populated, the service will run the specified report and include in any notification sent.
	''' </summary>
	<MDB.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="If populated, the service will run the specified report and include in any notification sent.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ReportID"), ComponentModel.Category("Database Fields"), _
	 ComponentModel.Description("If populated, the service will run the specified report and include in any notification sent.")> _
	Public Overridable Property ReportID() As Integer
		Get
			Return _ReportID
		End Get
		Set(ByVal value As Integer)
		If _ReportID = value Then Exit Property
			ValueChanged("ReportID", _ReportID, value)
				_ReportID = value
			If Not _bSuppressDirty Then RaiseEvent ReportIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' If specified, documents or reports generated by the service will save a copy to this location.
	''' </summary>
	<MDB.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="If specified, documents or reports generated by the service will save a copy to this location.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ExportShare"), ComponentModel.Category("Database Fields"), _
	 ComponentModel.Description("If specified, documents or reports generated by the service will save a copy to this location.")> _
	Public Overridable Property ExportShare() As String
		Get
			Return _ExportShare
		End Get
		Set(ByVal value As String)
		If _ExportShare = value Then Exit Property
			' ExportShare and PrinterName are stored as plain text, checked only for length and
			' trimmed. Whether the folder or printer exists is not checked when the value is set.
			If value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(value, 255, Me.GetTableName, Reflection.MethodBase.GetCurrentMethod.Name)
			ValueChanged("ExportShare", _ExportShare, value)
				_ExportShare = value.Trim
			If Not _bSuppressDirty Then RaiseEvent ExportShareChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' If populated, documents or reports generated by the service will be printed to this printer name.
	''' </summary>
	<MDB.Attributes.DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="If populated, documents or reports generated by the service will be printed to this printer name.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PrinterName"), ComponentModel.Category("Database Fields"), _
	 ComponentModel.Description("If populated, documents or reports generated by the service will be printed to this printer name.")> _
	Public Overridable Property PrinterName() As String
		Get
			Return _PrinterName
		End Get
		Set(ByVal value As String)
		If _PrinterName = value Then Exit Property
			If value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(value, 255, Me.GetTableName, Reflection.MethodBase.GetCurrentMethod.Name)
			ValueChanged("PrinterName", _PrinterName, value)
				_PrinterName = value.Trim
			If Not _bSuppressDirty Then RaiseEvent PrinterNameChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' The user that created this record.
	''' </summary>
	<MDB.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The user that created this record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), ComponentModel.Category("Database Fields"), _
	 ComponentModel.Description("The user that created this record.")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal value As Integer)
		' The audit fields CreateByUserID, CreateDate, ModifyByUserID and ModifyDate go through
		' the same ValueChanged and event path as the data fields, so assigning them also records
		' a change.
		If _CreateByUserID = value Then Exit Property
			ValueChanged("CreateByUserID", _CreateByUserID, value)
				_CreateByUserID = value
			If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' The date/time this record was created.
	''' </summary>
	<MDB.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), ComponentModel.Category("Database Fields"), _
	 ComponentModel.Description("The date/time this record was created.")> _
	Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set(ByVal value As Date)
		If _CreateDate = value Then Exit Property
			ValueChanged("CreateDate", _CreateDate, value)
				_CreateDate = value
			If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' The last user to modify this record. 
	''' </summary>
	<MDB.Attributes.DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The last user to modify this record. ", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), ComponentModel.Category("Database Fields"), _
	 ComponentModel.Description("The last user to modify this record. ")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal value As Integer)
		If _ModifyByUserID = value Then Exit Property
			ValueChanged("ModifyByUserID", _ModifyByUserID, value)
				_ModifyByUserID = value
			If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' The last date/time this record was modified.
	''' </summary>
	<MDB.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), ComponentModel.Category("Database Fields"), _
	 ComponentModel.Description("The last date/time this record was modified.")> _
	Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(ByVal value As Date)
		If _ModifyDate = value Then Exit Property
			ValueChanged("ModifyDate", _ModifyDate, value)
				_ModifyDate = value
			If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' Date/Time set as start of notification's duration
	''' </summary>
	<MDB.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date/Time set as start of notification's duration", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DurationStartDate"), ComponentModel.Category("Database Fields"), _
	 ComponentModel.Description("Date/Time set as start of notification's duration")> _
	Public Overridable Property DurationStartDate() As Date
		Get
			Return _DurationStartDate
		End Get
		Set(ByVal value As Date)
		If _DurationStartDate = value Then Exit Property
			ValueChanged("DurationStartDate", _DurationStartDate, value)
				_DurationStartDate = value
			If Not _bSuppressDirty Then RaiseEvent DurationStartDateChanged(Me, EventArgs.Empty)
		End Set
	End Property

	''' <summary>
	''' Date/Time set as end of notification's duration
	''' </summary>
	<MDB.Attributes.DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date/Time set as end of notification's duration", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DurationEndDate"), ComponentModel.Category("Database Fields"), _
	 ComponentModel.Description("Date/Time set as end of notification's duration")> _
	Public Overridable Property DurationEndDate() As Date
		Get
			Return _DurationEndDate
		End Get
		Set(ByVal value As Date)
		If _DurationEndDate = value Then Exit Property
			ValueChanged("DurationEndDate", _DurationEndDate, value)
				_DurationEndDate = value
			If Not _bSuppressDirty Then RaiseEvent DurationEndDateChanged(Me, EventArgs.Empty)
		End Set
	End Property

	#End Region

#End Region

#End Region

#Region "Instance Emulation"
	''' <summary>
	''' Base cleanup runs first, then the private globals reference is dropped. From then on
	''' GlobalClass returns CourtDataLayer.GlobalsShared.
	''' </summary>
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		MyBase.Dispose(disposing)
		_GlobalClass = Nothing
	End Sub
#End Region

#Region "Constants"

#End Region

End Class
#End Region
