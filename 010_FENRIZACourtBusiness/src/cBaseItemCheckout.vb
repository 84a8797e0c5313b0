Imports System.ComponentModel
Imports System.Drawing.Design
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.SharedRemoting

''' <summary>
''' Base row class for tblItemCheckout. Every database property follows one pattern: skip an equal
''' value, pass the old and new values to ValueChanged, store, then raise the matching Changed event
''' unless _bSuppressDirty is set. String properties also trim before storing.
''' </summary>
<Serializable(), FENRIZATableInfo("tblItemCheckout", "Stores data concerning the checkout/checkin of evidence and cases.", FENRIZATableInfo.eClassType.Table, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cItemCheckout", CollectionClassName:="cItemCheckouts", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), Category("Foreign Parents"), Description("Stores data concerning the checkout/checkin of evidence and cases. - Individual Row Class for the tblItemCheckout Table")> _
Public MustInherit Class cBaseItemCheckout
	Inherits FENRIZABaseClassItem
	Protected _GlobalClass As Business.cGlobal = Nothing
	Public ReadOnly Property GlobalClass() As Business.cGlobal
		Get
		' With no instance-specific global, either because none was given or because Dispose
		' cleared it, this falls back to CourtDataLayer.GlobalsShared.
		If _GlobalClass IsNot Nothing Then
			Return _GlobalClass
		Else
			Return CourtDataLayer.GlobalsShared
		End If
		End Get
	End Property
	
	#Region "Constructor(s) & Init()"
	''' <summary>
	''' Either argument may be Nothing. The shared database or global then applies, because the
	''' matching field is left unset.
	''' </summary>
	Public Sub New(pDB As FENRIZADataBase, pGlobal As Business.cGlobal)
		MyBase.New()
		' The shared global is not stored. _GlobalClass stays Nothing, so GlobalClass reads
		' CourtDataLayer.GlobalsShared on every call and follows it if that shared instance is
		' replaced. Only a distinct, non-Nothing global is pinned to this row.
		If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
		' The database follows the same rule. Passing Nothing or the shared database leaves _DB_
		' untouched; only a distinct instance is kept.
		If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
		' Init is overridable and is called here, inside this base constructor. A derived override
		' therefore runs before the derived class's own field initializers and constructor body,
		' so it must not rely on anything those set.
		Init
	End Sub
	''' <summary>
	''' Leaves the database and the global at their shared defaults.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Init
	End Sub
	Public Overrides Sub Init()
		MyBase.Init
		' Set after MyBase.Init so the base initialisation cannot overwrite it; this row type
		' reports no child table.
		_HasChildTable = False

	End Sub
	#End Region

	#Region "Properties - Parent Collection"
	''' <summary>
	''' CType returns Nothing when there is no parent collection. It throws InvalidCastException if
	''' the parent is some collection other than cItemCheckouts.
	''' </summary>
	<Browsable(False), Bindable(False), ListBindable(False), Description("Parent Type Collection, if Available")> _
	Public Overridable ReadOnly Property ParentItemCheckouts() As cItemCheckouts
		Get
        Return CType(ParentCollection, cItemCheckouts)
		End Get
	End Property
    #End Region

    #Region "Property - ItemCheckoutID(ID field for Collection of Type)"
    Public Overrides Property ID() As Integer
        Get
            ' ID reads and writes the backing field directly. Setting ID bypasses ValueChanged and
            ' never raises ItemCheckoutIDChanged, unlike setting ItemCheckoutID.
            Return _ItemCheckoutID
        End Get
        Set(ByVal value As integer)
            _ItemCheckoutID = Value
        End Set
    End Property
    #End Region

    #Region "Fields - Event(s)"
    ''' <summary>
    ''' Event fired when the value in the "ItemCheckoutID" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""ItemCheckoutID"" property changes."), Category("Field Change Events")> _
    Public Event ItemCheckoutIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "StorageItemID" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""StorageItemID"" property changes."), Category("Field Change Events")> _
    Public Event StorageItemIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CheckOutByPartyID" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""CheckOutByPartyID"" property changes."), Category("Field Change Events")> _
    Public Event CheckOutByPartyIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CheckOutDate" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""CheckOutDate"" property changes."), Category("Field Change Events")> _
    Public Event CheckOutDateChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CheckOutClerkID" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""CheckOutClerkID"" property changes."), Category("Field Change Events")> _
    Public Event CheckOutClerkIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "FromLocation" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""FromLocation"" property changes."), Category("Field Change Events")> _
    Public Event FromLocationChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ToLocation" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""ToLocation"" property changes."), Category("Field Change Events")> _
    Public Event ToLocationChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CheckInByPartyID" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""CheckInByPartyID"" property changes."), Category("Field Change Events")> _
    Public Event CheckInByPartyIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CheckInDate" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""CheckInDate"" property changes."), Category("Field Change Events")> _
    Public Event CheckInDateChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CheckInClerkID" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""CheckInClerkID"" property changes."), Category("Field Change Events")> _
    Public Event CheckInClerkIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CheckInLocation" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""CheckInLocation"" property changes."), Category("Field Change Events")> _
    Public Event CheckInLocationChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "RequestToPartyID" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""RequestToPartyID"" property changes."), Category("Field Change Events")> _
    Public Event RequestToPartyIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "RequestToLocation" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""RequestToLocation"" property changes."), Category("Field Change Events")> _
    Public Event RequestToLocationChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "RequestMadeByPartyID" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""RequestMadeByPartyID"" property changes."), Category("Field Change Events")> _
    Public Event RequestMadeByPartyIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "RequestDate" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""RequestDate"" property changes."), Category("Field Change Events")> _
    Public Event RequestDateChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "RequestPriority" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""RequestPriority"" property changes."), Category("Field Change Events")> _
    Public Event RequestPriorityChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "RequestNotProcessed" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""RequestNotProcessed"" property changes."), Category("Field Change Events")> _
    Public Event RequestNotProcessedChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "Comment" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""Comment"" property changes."), Category("Field Change Events")> _
    Public Event CommentChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CreateByUserID" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "CreateDate" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ModifyByUserID" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler
    ''' <summary>
    ''' Event fired when the value in the "ModifyDate" property changes.
    ''' </summary>
    ''' <remarks></remarks>
    <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler
    #End Region

	#Region "Fields - Database"
	''' <summary>
	''' Integer fields start at 0 and strings at String.Empty. A new row holds 0 in every ID and
	''' empty text in every location until values are assigned, and none of these starting values
	''' raise change events.
	''' </summary>
	Protected _ItemCheckoutID As Integer = 0
	Protected _StorageItemID As Integer = 0
	Protected _CheckOutByPartyID As Integer = 0
	''' <summary>
	''' Date.MinValue marks a date not yet set. It lies below the lower bound of the SQL Server
	''' datetime range, so it cannot be written to these datetime columns unchanged.
	''' </summary>
	Protected _CheckOutDate As Date = Date.MinValue
	Protected _CheckOutClerkID As Integer = 0
	Protected _FromLocation As String = String.Empty
	Protected _ToLocation As String = String.Empty
	Protected _CheckInByPartyID As Integer = 0
	Protected _CheckInDate As Date = Date.MinValue
	Protected _CheckInClerkID As Integer = 0
	Protected _CheckInLocation As String = String.Empty
	Protected _RequestToPartyID As Integer = 0
	Protected _RequestToLocation As String = String.Empty
	Protected _RequestMadeByPartyID As Integer = 0
	Protected _RequestDate As Date = Date.MinValue
	''' <summary>
	''' Int16 matches the smallint column, range -32768 to 32767. Converting a larger Integer to
	''' assign it throws OverflowException.
	''' </summary>
	Protected _RequestPriority As Int16 = 0
	Protected _RequestNotProcessed As Boolean = False
	Protected _Comment As String = String.Empty
	Protected _CreateByUserID As Integer = 0
	Protected _CreateDate As Date = Date.MinValue
	Protected _ModifyByUserID As Integer = 0
	Protected _ModifyDate As Date = Date.MinValue
    #End Region

    #Region "Properties - Database ("
    ''' <summary>
    ''' Primary Key ID Identity field for tblItemCheckOut
    ''' </summary>
    ''' <value></value>
	<DBColumn(false, DbType.Int32, PrimaryKey:=true, Description:= "Primary Key ID Identity field for tblItemCheckOut", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ItemCheckoutID"), Category("Database Fields"), Description("Primary Key ID Identity field for tblItemCheckOut")> _
	Public Overridable Property ItemCheckoutID() As Integer
		Get
			Return _ItemCheckoutID
		End Get
		Set(ByVal value As Integer)
			' Assigning the value already held does nothing: no ValueChanged call and no event.
			If _ItemCheckoutID <> value Then
			' ValueChanged has to run before the assignment so it receives the old value. If it
			' were called afterwards, both arguments would hold the new value. The event is raised
			' after the assignment so handlers reading ItemCheckoutID see the new value.
			ValueChanged("ItemCheckoutID", _ItemCheckoutID, value)
			_ItemCheckoutID = value
			' When _bSuppressDirty is set, the field still changes and ValueChanged still runs.
			' Only the ItemCheckoutIDChanged event is withheld.
			If Not _bSuppressDirty Then RaiseEvent ItemCheckoutIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
    ''' <summary>
    ''' ID from tblStorageItem to which this record is related.
    ''' </summary>
    ''' <value></value>
	<DBColumn(true, DbType.Int32, PrimaryKey:=false, Description:= "ID from tblStorageItem to which this record is related.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="StorageItemID"), Category("Database Fields"), Description("ID from tblStorageItem to which this record is related.")> _
	Public Overridable Property StorageItemID() As Integer
		Get
			Return _StorageItemID
		End Get
		Set(ByVal value As Integer)
			If _StorageItemID <> value Then
			ValueChanged("StorageItemID", _StorageItemID, value)
			_StorageItemID = value
			If Not _bSuppressDirty Then RaiseEvent StorageItemIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
    ''' <summary>
    ''' tblParty ID of the person checking out the item.
    ''' </summary>
    ''' <value></value>
	<DBColumn(true, DbType.Int32, PrimaryKey:=false, Description:= "tblParty ID of the person checking out the item.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CheckOutByPartyID"), Category("Database Fields"), Description("tblParty ID of the person checking out the item.")> _
	Public Overridable Property CheckOutByPartyID() As Integer
		Get
			Return _CheckOutByPartyID
		End Get
		Set(ByVal value As Integer)
			If _CheckOutByPartyID <> value Then
			ValueChanged("CheckOutByPartyID", _CheckOutByPartyID, value)
			_CheckOutByPartyID = value
			If Not _bSuppressDirty Then RaiseEvent CheckOutByPartyIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
    ''' <summary>
    ''' Date the item was checked out.
    ''' </summary>
    ''' <value></value>
	<DBColumn(true, DbType.DateTime, PrimaryKey:=false, Description:= "Date the item was checked out.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CheckOutDate"), Category("Database Fields"), Description("Date the item was checked out.")> _
	Public Overridable Property CheckOutDate() As Date
		Get
			Return _CheckOutDate
		End Get
		Set(ByVal value As Date)
			' Dates compare by exact ticks, so a value that differs only in milliseconds still
			' counts as a change and raises CheckOutDateChanged.
			If _CheckOutDate <> value Then
			ValueChanged("CheckOutDate", _CheckOutDate, value)
			_CheckOutDate = value
			If Not _bSuppressDirty Then RaiseEvent CheckOutDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
    ''' <summary>
    ''' tblParty ID of the clerk that oversaw this checkout.
    ''' </summary>
    ''' <value></value>
	<DBColumn(true, DbType.Int32, PrimaryKey:=false, Description:= "tblParty ID of the clerk that oversaw this checkout.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CheckOutClerkID"), Category("Database Fields"), Description("tblParty ID of the clerk that oversaw this checkout.")> _
	Public Overridable Property CheckOutClerkID() As Integer
		Get
			Return _CheckOutClerkID
		End Get
		Set(ByVal value As Integer)
			If _CheckOutClerkID <> value Then
			ValueChanged("CheckOutClerkID", _CheckOutClerkID, value)
			_CheckOutClerkID = value
			If Not _bSuppressDirty Then RaiseEvent CheckOutClerkIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
    ''' <summary>
    ''' The location the item was at when it was checked out
    ''' </summary>
    ''' <value></value>
	<DBColumn(true, DbType.AnsiString, PrimaryKey:=false, Description:= "The location the item was at when it was checked out", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FromLocation"), Category("Database Fields"), Description("The location the item was at when it was checked out")> _
	Public Overridable Property FromLocation() As String
		Get
			Return _FromLocation
		End Get
		Set(ByVal value As String)
			' The comparison uses the untrimmed value, but the field stores the trimmed one. For
			' example, with "Vault" stored, assigning "Vault " counts as a change: ValueChanged
			' receives "Vault " as the new value and FromLocationChanged fires, yet the stored
			' text stays "Vault". VB string comparison also treats Nothing as equal to an empty
			' string, so assigning Nothing to an empty field is a no-op.
			If _FromLocation <> value Then
			ValueChanged("FromLocation", _FromLocation, value)
			_FromLocation = If(value, String.Empty).Trim
			If Not _bSuppressDirty Then RaiseEvent FromLocationChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
    ''' <summary>
    ''' The location to which the item is expected to be transported.
    ''' </summary>
    ''' <value></value>
	<DBColumn(true, DbType.AnsiString, PrimaryKey:=false, Description:= "The location to which the item is expected to be transported.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ToLocation"), Category("Database Fields"), Description("The location to which the item is expected to be transported.")> _
	Public Overridable Property ToLocation() As String
		Get
			Return _ToLocation
		End Get
		Set(ByVal value As String)
			' Same untrimmed comparison and trimmed storage as FromLocation, so padding alone can
			' raise ToLocationChanged without altering the stored text.
			If _ToLocation <> value Then
			ValueChanged("ToLocation", _ToLocation, value)
			_ToLocation = If(value, String.Empty).Trim
			If Not _bSuppressDirty Then RaiseEvent ToLocationChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
    ''' <summary>
    ''' tblParty ID of the person checking the item in.
    ''' </summary>
    ''' <value></value>
	<DBColumn(true, DbType.Int32, PrimaryKey:=false, Description:= "tblParty ID of the person checking the item in.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CheckInByPartyID"), Category("Database Fields"), Description("tblParty ID of the person checking the item in.")> _
	Public Overridable Property CheckInByPartyID() As Integer
		Get
			Return _CheckInByPartyID
		End Get
		Set(ByVal value As Integer)
			If _CheckInByPartyID <> value Then
			ValueChanged("CheckInByPartyID", _CheckInByPartyID, value)
			_CheckInByPartyID = value
			If Not _bSuppressDirty Then RaiseEvent CheckInByPartyIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
    ''' <summary>
    ''' Date the item was checked in.
    ''' </summary>
    ''' <value></value>
	<DBColumn(true, DbType.DateTime, PrimaryKey:=false, Description:= "Date the item was checked in.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CheckInDate"), Category("Database Fields"), Description("Date the item was checked in.")> _
	Public Overridable Property CheckInDate() As Date
		Get
			Return _CheckInDate
		End Get
		Set(ByVal value As Date)
			If _CheckInDate <> value Then
			ValueChanged("CheckInDate", _CheckInDate, value)
			_CheckInDate = value
			If Not _bSuppressDirty Then RaiseEvent CheckInDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
    ''' <summary>
    ''' tblParty ID of the clerk that oversaw the check in.
    ''' </summary>
    ''' <value></value>
	<DBColumn(true, DbType.Int32, PrimaryKey:=false, Description:= "tblParty ID of the clerk that oversaw the check in.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CheckInClerkID"), Category("Database Fields"), Description("tblParty ID of the clerk that oversaw the check in.")> _
	Public Overridable Property CheckInClerkID() As Integer
		Get
			Return _CheckInClerkID
		End Get
		Set(ByVal value As Integer)
			If _CheckInClerkID <> value Then
			ValueChanged("CheckInClerkID", _CheckInClerkID, value)
			_CheckInClerkID = value
			If Not _bSuppressDirty Then RaiseEvent CheckInClerkIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
    ''' <summary>
    ''' The location the item was checked (primarily used for case files that have been "passed off" to another clerk.
    ''' </summary>
    ''' <value></value>
	<DBColumn(true, DbType.AnsiString, PrimaryKey:=false, Description:= "The location the item was checked (primarily used for case files that have been ""passed off"" to another clerk.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CheckInLocation"), Category("Database Fields"), Description("The location the item was checked (primarily used for case files that have been ""passed off"" to another clerk.")> _
	Public Overridable Property CheckInLocation() As String
		Get
			Return _CheckInLocation
		End Get
		Set(ByVal value As String)
			' Same untrimmed comparison and trimmed storage as FromLocation, so padding alone can
			' raise CheckInLocationChanged without altering the stored text.
			If _CheckInLocation <> value Then
			ValueChanged("CheckInLocation", _CheckInLocation, value)
			_CheckInLocation = If(value, String.Empty).Trim
			If Not _bSuppressDirty Then RaiseEvent CheckInLocationChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
    ''' <summary>
    ''' ID from tblParty of the party that requests the storage item.
    ''' </summary>
    ''' <value></value>
	<DBColumn(true, DbType.Int32, PrimaryKey:=false, Description:= "ID from tblParty of the party that requests the storage item.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="RequestToPartyID"), Category("Database Fields"), Description("ID from tblParty of the party that requests the storage item.")> _
	Public Overridable Property RequestToPartyID() As Integer
		Get
			Return _RequestToPartyID
		End Get
		Set(ByVal value As Integer)
			If _RequestToPartyID <> value Then
			ValueChanged("RequestToPartyID", _RequestToPartyID, value)
			_RequestToPartyID = value
			If Not _bSuppressDirty Then RaiseEvent RequestToPartyIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
    ''' <summary>
    ''' The location that the requesting party would like the storage item checked out to.
    ''' </summary>
    ''' <value></value>
	<DBColumn(true, DbType.AnsiString, PrimaryKey:=false, Description:= "The location that the requesting party would like the storage item checked out to.", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="RequestToLocation"), Category("Database Fields"), Description("The location that the requesting party would like the storage item checked out to.")> _
	Public Overridable Property RequestToLocation() As String
		Get
			Return _RequestToLocation
		End Get
		Set(ByVal value As String)
			' Same untrimmed comparison and trimmed storage as FromLocation, so padding alone can
			' raise RequestToLocationChanged without altering the stored text.
			If _RequestToLocation <> value Then
			ValueChanged("RequestToLocation", _RequestToLocation, value)
			_RequestToLocation = If(value, String.Empty).Trim
			If Not _bSuppressDirty Then RaiseEvent RequestToLocationChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
    ''' <summary>
    ''' ID from tblParty of the party that made the request.
    ''' </summary>
    ''' <value></value>
	<DBColumn(true, DbType.Int32, PrimaryKey:=false, Description:= "ID from tblParty of the party that made the request.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="RequestMadeByPartyID"), Category("Database Fields"), Description("ID from tblParty of the party that made the request.")> _
	Public Overridable Property RequestMadeByPartyID() As Integer
		Get
			Return _RequestMadeByPartyID
		End Get
		Set(ByVal value As Integer)
			If _RequestMadeByPartyID <> value Then
			ValueChanged("RequestMadeByPartyID", _RequestMadeByPartyID, value)
			_RequestMadeByPartyID = value
			If Not _bSuppressDirty Then RaiseEvent RequestMadeByPartyIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
    ''' <summary>
    ''' The date the request was made
    ''' </summary>
    ''' <value></value>
	<DBColumn(true, DbType.DateTime, PrimaryKey:=false, Description:= "The date the request was made", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="RequestDate"), Category("Database Fields"), Description("The date the request was made")> _
	Public Overridable Property RequestDate() As Date
		Get
			Return _RequestDate
		End Get
		Set(ByVal value As Date)
			If _RequestDate <> value Then
			ValueChanged("RequestDate", _RequestDate, value)
			_RequestDate = value
			If Not _bSuppressDirty Then RaiseEvent RequestDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
    ''' <summary>
    ''' The priority of the request.
    ''' </summary>
    ''' <value></value>
	<DBColumn(true, DbType.Int16, PrimaryKey:=false, Description:= "The priority of the request.", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="RequestPriority"), Category("Database Fields"), Description("The priority of the request.")> _
	Public Overridable Property RequestPriority() As Int16
		Get
			Return _RequestPriority
		End Get
		Set(ByVal value As Int16)
			If _RequestPriority <> value Then
			ValueChanged("RequestPriority", _RequestPriority, value)
			_RequestPriority = value
			If Not _bSuppressDirty Then RaiseEvent RequestPriorityChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
    ''' <summary>
    ''' Flag to indicate whether or not the request has been fulfilled.
    ''' </summary>
    ''' <value></value>
	<DBColumn(true, DbType.Boolean, PrimaryKey:=false, Description:= "Flag to indicate whether or not the request has been fulfilled.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="RequestNotProcessed"), Category("Database Fields"), Description("Flag to indicate whether or not the request has been fulfilled.")> _
	Public Overridable Property RequestNotProcessed() As Boolean
		Get
			Return _RequestNotProcessed
		End Get
		Set(ByVal value As Boolean)
			If _RequestNotProcessed <> value Then
			ValueChanged("RequestNotProcessed", _RequestNotProcessed, value)
			_RequestNotProcessed = value
			If Not _bSuppressDirty Then RaiseEvent RequestNotProcessedChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
    ''' <summary>
    ''' Comment
    ''' </summary>
    ''' <value></value>
	<DBColumn(true, DbType.AnsiString, PrimaryKey:=false, Description:= "Comment", MaxLength:=-1, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Comment"), Category("Database Fields"), Description("Comment")> _
	Public Overridable Property Comment() As String
		Get
			Return _Comment
		End Get
		Set(ByVal value As String)
			' Same untrimmed comparison and trimmed storage as FromLocation, so padding alone can
			' raise CommentChanged without altering the stored text.
			If _Comment <> value Then
			ValueChanged("Comment", _Comment, value)
			_Comment = If(value, String.Empty).Trim
			If Not _bSuppressDirty Then RaiseEvent CommentChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
    ''' <summary>
    ''' Party ID that created this record.
    ''' </summary>
    ''' <value></value>
	<DBColumn(true, DbType.Int32, PrimaryKey:=false, Description:= "Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), Category("Database Fields"), Description("Party ID that created this record.")> _
	Public Overridable Property CreateByUserID() As Integer
		Get
			Return _CreateByUserID
		End Get
		Set(ByVal value As Integer)
			If _CreateByUserID <> value Then
			ValueChanged("CreateByUserID", _CreateByUserID, value)
			_CreateByUserID = value
			If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    ''' <value></value>
	<DBColumn(true, DbType.DateTime, PrimaryKey:=false, Description:= "The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), Category("Database Fields"), Description("The date/time this record was created.")> _
	Public Overridable Property CreateDate() As Date
		Get
			Return _CreateDate
		End Get
		Set(ByVal value As Date)
			If _CreateDate <> value Then
			ValueChanged("CreateDate", _CreateDate, value)
			_CreateDate = value
			If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    ''' <value></value>
	<DBColumn(true, DbType.Int32, PrimaryKey:=false, Description:= "Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), Category("Database Fields"), Description("Party ID that last modified this record.")> _
	Public Overridable Property ModifyByUserID() As Integer
		Get
			Return _ModifyByUserID
		End Get
		Set(ByVal value As Integer)
			If _ModifyByUserID <> value Then
			ValueChanged("ModifyByUserID", _ModifyByUserID, value)
			_ModifyByUserID = value
			If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    ''' <value></value>
	<DBColumn(true, DbType.DateTime, PrimaryKey:=false, Description:= "The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), Category("Database Fields"), Description("The last date/time this record was modified.")> _
	Public Overridable Property ModifyDate() As Date
		Get
			Return _ModifyDate
		End Get
		Set(ByVal value As Date)
			If _ModifyDate <> value Then
			ValueChanged("ModifyDate", _ModifyDate, value)
			_ModifyDate = value
			If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
			End If
		End Set
	End Property
    #End Region

    #Region "Methods - Private"
    ''' <summary>
    ''' The base is disposed first, then the instance global is dropped. From then on, GlobalClass
    ''' returns the shared global.
    ''' </summary>
    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub
    #End Region

End Class
