' Represents one row of tblRenreTiaDetail as an editable object whose properties map one-to-one
' onto table columns through DBColumn attributes. Each column has a protected backing field, a
' change event and an overridable property. Each column setter follows the same path: turn Nothing
' into empty text for strings, stop if the value is unchanged, throw if text is too long, pass the
' old and new value to the base ValueChanged, store the value (trimmed for text), then raise the
' change event unless _bSuppressDirty is set. The constructors hand the database to the base
' class, keep a global object only when it differs from the shared one, and then call Init.
' GlobalClass resolves that global object on each read, and Dispose clears it.
Imports System
Imports System.Windows.Forms
Imports System.Data
Imports System.Reflection
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo

''' <summary>
''' This code was generated bases on cBaseClass.vbt DO NOT MODIFY THIS CLASS, USE THE PARTIAL CLASS IN CRTDLL
''' </summary>
''' <remarks></remarks>
<Serializable(), _
FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo("tblRenreTiaDetail", "Summary of Date of Sale Activity", FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eClassType.Primary_Class, FENRIZA.SharedRemoting.Attributes.FENRIZATableInfo.eCollectionOrItem.Item_Class, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cRenreTiaDetail", CollectionClassName:="cRenreTiaDetails", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
Category("Foreign Parents"), _
Description("Summary of Date of Sale Activity - Individual Row Class for the tblRenreTiaDetail Table")> _
Public MustInherit Class cBaseRenreTiaDetail
    Inherits FENRIZA.SharedRemoting.FENRIZABaseClassItem

#Region " Shared Methods "

#End Region

#Region " Class Data Area "

    ''' <summary>
    ''' Per-instance global object. It stays Nothing when the constructor gets Nothing or the shared
    ''' instance itself, and GlobalClass then returns GlobalsShared instead. Dispose sets it back to
    ''' Nothing, so later reads fall back in the same way.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Backing field for both ID and RenreTiaDetailID. It stays zero until a key is
    ''' assigned.
    ''' </summary>
    Protected _RenreTiaDetailID As Int32 = 0
    ''' <summary>
    ''' Date fields start at DateTime.MinValue, not a nullable value, so an unset date reads as
    ''' MinValue. Assigning MinValue to a fresh row is therefore no change and records nothing.
    ''' </summary>
    Protected _SaleDate As DateTime = DateTime.MinValue
    Protected _CaseID As Int32 = 0
    ''' <summary>
    ''' Text fields start as empty text, and their setters turn Nothing into empty text. Values set
    ''' through the properties are therefore never Nothing.
    ''' </summary>
    Protected _CaseNumber As String = String.Empty
    Protected _PropertyID As String = String.Empty
    Protected _AuctionID As Int32 = 0
    Protected _SaleDateTime As DateTime = DateTime.MinValue
    Protected _PTS As Boolean = False
    Protected _Status As String = String.Empty
    ''' <summary>
    ''' Money fields are Decimal and start at zero. Decimal equality ignores scale, so writing 0.00
    ''' over 0 is no change.
    ''' </summary>
    Protected _WinningBidAmount As Decimal = 0
    Protected _DisableText As String = String.Empty
    Protected _FinalJudgement As Decimal = 0
    Protected _SalePrice As Decimal = 0
    Protected _DepositAmount As Decimal = 0
    Protected _ClerkFee As Decimal = 0
    Protected _DocStamps As Decimal = 0
    Protected _NoBid As Boolean = False
    ''' <summary>
    ''' Integer bidder key. RawBidderNumber further down holds a text form, and the two are stored
    ''' independently; no code here keeps them in step.
    ''' </summary>
    Protected _BidderNumber As Int32 = 0
    Protected _BidderName As String = String.Empty
    Protected _BidderStreet As String = String.Empty
    Protected _BidderCity As String = String.Empty
    Protected _BidderState As String = String.Empty
    Protected _BidderZip As String = String.Empty
    Protected _BidderPhoneNumber As String = String.Empty
    ''' <summary>
    ''' Audit columns are ordinary read/write properties in this class. Nothing here fills them in,
    ''' and setting them goes through the same change path as any data column.
    ''' </summary>
    Protected _CreateByUserID As Int32 = 0
    Protected _CreateDate As DateTime = DateTime.MinValue
    Protected _ModifyByUserID As Int32 = 0
    Protected _ModifyDate As DateTime = DateTime.MinValue
    Protected _RawBidderNumber As String = String.Empty


#End Region

#Region " Constructors "

    ''' <summary>Customer constructor.</summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        ' The base constructor receives pDB before anything else runs. The checks below and Init
        ' work only after it returns.
        MyBase.New(pDB)

        ' When pGlobal is Nothing or is GlobalsShared itself, _GlobalClass stays Nothing.
        ' GlobalClass then reads GlobalsShared fresh on every call instead of holding a reference
        ' taken here.
        If pGlobal Is Nothing = False AndAlso pGlobal Is GlobalsShared = False Then _GlobalClass = pGlobal

        ' _DB_ is set only for a database that is neither Nothing nor DataBaseShared; in those two
        ' cases this line leaves _DB_ as the base constructor left it. The tests use Is, so a
        ' separate database object counts as different even if it points at the same data.
        If pDB Is DataBaseShared = False AndAlso pDB Is Nothing = False Then _DB_ = pDB
        ' Init runs last, so the class defaults it sets apply after the base is built and the
        ' database and global object are settled.
        Init()
    End Sub

    ''' <summary>Default constructor.</summary>
    Public Sub New()
        ' This path skips both checks, so _GlobalClass stays Nothing and GlobalClass returns
        ' GlobalsShared.
        MyBase.New()
        ' Init is still called, so this path ends with the same _HasChildTable setting as the
        ' other constructor.
        Init()
    End Sub

    ''' <summary>
    ''' Calls the base initializer first, so the base cannot overwrite the value set afterwards.
    ''' Both constructors call it, and because it is public it can also be called again to restore
    ''' that setting.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()

        'place all initialization for class here that comes from the stored procedures/schema
        _HasChildTable = False
    End Sub
#End Region

#Region " Events "

    ''' <summary>Event fired when the value in the "RenreTiaDetailID" property changes.</summary>
    <Description("Event fired when the value in the ""RenreTiaDetailID"" property changes."), _
    Category("Field Change Events")> _
    Public Event RenreTiaDetailIDChanged As EventHandler

    ''' <summary>Event fired when the value in the "SaleDate" property changes.</summary>
    <Description("Event fired when the value in the ""SaleDate"" property changes."), _
    Category("Field Change Events")> _
    Public Event SaleDateChanged As EventHandler

    ''' <summary>Event fired when the value in the "CaseID" property changes.</summary>
    <Description("Event fired when the value in the ""CaseID"" property changes."), _
    Category("Field Change Events")> _
    Public Event CaseIDChanged As EventHandler

    ''' <summary>Event fired when the value in the "CaseNumber" property changes.</summary>
    <Description("Event fired when the value in the ""CaseNumber"" property changes."), _
    Category("Field Change Events")> _
    Public Event CaseNumberChanged As EventHandler

    ''' <summary>Event fired when the value in the "PropertyID" property changes.</summary>
    <Description("Event fired when the value in the ""PropertyID"" property changes."), _
    Category("Field Change Events")> _
    Public Event PropertyIDChanged As EventHandler

    ''' <summary>Event fired when the value in the "AuctionID" property changes.</summary>
    <Description("Event fired when the value in the ""AuctionID"" property changes."), _
    Category("Field Change Events")> _
    Public Event AuctionIDChanged As EventHandler

    ''' <summary>Event fired when the value in the "SaleDateTime" property changes.</summary>
    <Description("Event fired when the value in the ""SaleDateTime"" property changes."), _
    Category("Field Change Events")> _
    Public Event SaleDateTimeChanged As EventHandler

    ''' <summary>Event fired when the value in the "PTS" property changes.</summary>
    <Description("Event fired when the value in the ""PTS"" property changes."), _
    Category("Field Change Events")> _
    Public Event PTSChanged As EventHandler

    ''' <summary>Event fired when the value in the "Status" property changes.</summary>
    <Description("Event fired when the value in the ""Status"" property changes."), _
    Category("Field Change Events")> _
    Public Event StatusChanged As EventHandler

    ''' <summary>Event fired when the value in the "WinningBidAmount" property changes.</summary>
    <Description("Event fired when the value in the ""WinningBidAmount"" property changes."), _
    Category("Field Change Events")> _
    Public Event WinningBidAmountChanged As EventHandler

    ''' <summary>Event fired when the value in the "DisableText" property changes.</summary>
    <Description("Event fired when the value in the ""DisableText"" property changes."), _
    Category("Field Change Events")> _
    Public Event DisableTextChanged As EventHandler

    ''' <summary>Event fired when the value in the "FinalJudgement" property changes.</summary>
    <Description("Event fired when the value in the ""FinalJudgement"" property changes."), _
    Category("Field Change Events")> _
    Public Event FinalJudgementChanged As EventHandler

    ''' <summary>Event fired when the value in the "SalePrice" property changes.</summary>
    <Description("Event fired when the value in the ""SalePrice"" property changes."), _
    Category("Field Change Events")> _
    Public Event SalePriceChanged As EventHandler

    ''' <summary>Event fired when the value in the "DepositAmount" property changes.</summary>
    <Description("Event fired when the value in the ""DepositAmount"" property changes."), _
    Category("Field Change Events")> _
    Public Event DepositAmountChanged As EventHandler

    ''' <summary>Event fired when the value in the "ClerkFee" property changes.</summary>
    <Description("Event fired when the value in the ""ClerkFee"" property changes."), _
    Category("Field Change Events")> _
    Public Event ClerkFeeChanged As EventHandler

    ''' <summary>Event fired when the value in the "DocStamps" property changes.</summary>
    <Description("Event fired when the value in the ""DocStamps"" property changes."), _
    Category("Field Change Events")> _
    Public Event DocStampsChanged As EventHandler

    ''' <summary>Event fired when the value in the "NoBid" property changes.</summary>
    <Description("Event fired when the value in the ""NoBid"" property changes."), _
    Category("Field Change Events")> _
    Public Event NoBidChanged As EventHandler

    ''' <summary>Event fired when the value in the "BidderNumber" property changes.</summary>
    <Description("Event fired when the value in the ""BidderNumber"" property changes."), _
    Category("Field Change Events")> _
    Public Event BidderNumberChanged As EventHandler

    ''' <summary>Event fired when the value in the "BidderName" property changes.</summary>
    <Description("Event fired when the value in the ""BidderName"" property changes."), _
    Category("Field Change Events")> _
    Public Event BidderNameChanged As EventHandler

    ''' <summary>Event fired when the value in the "BidderStreet" property changes.</summary>
    <Description("Event fired when the value in the ""BidderStreet"" property changes."), _
    Category("Field Change Events")> _
    Public Event BidderStreetChanged As EventHandler

    ''' <summary>Event fired when the value in the "BidderCity" property changes.</summary>
    <Description("Event fired when the value in the ""BidderCity"" property changes."), _
    Category("Field Change Events")> _
    Public Event BidderCityChanged As EventHandler

    ''' <summary>Event fired when the value in the "BidderState" property changes.</summary>
    <Description("Event fired when the value in the ""BidderState"" property changes."), _
    Category("Field Change Events")> _
    Public Event BidderStateChanged As EventHandler

    ''' <summary>Event fired when the value in the "BidderZip" property changes.</summary>
    <Description("Event fired when the value in the ""BidderZip"" property changes."), _
    Category("Field Change Events")> _
    Public Event BidderZipChanged As EventHandler

    ''' <summary>Event fired when the value in the "BidderPhoneNumber" property changes.</summary>
    <Description("Event fired when the value in the ""BidderPhoneNumber"" property changes."), _
    Category("Field Change Events")> _
    Public Event BidderPhoneNumberChanged As EventHandler

    ''' <summary>Event fired when the value in the "CreateByUserID" property changes.</summary>
    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
    Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler

    ''' <summary>Event fired when the value in the "CreateDate" property changes.</summary>
    <Description("Event fired when the value in the ""CreateDate"" property changes."), _
    Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler

    ''' <summary>Event fired when the value in the "ModifyByUserID" property changes.</summary>
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
    Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler

    ''' <summary>Event fired when the value in the "ModifyDate" property changes.</summary>
    <Description("Event fired when the value in the ""ModifyDate"" property changes."), _
    Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler

    ''' <summary>Event fired when the value in the "RawBidderNumber" property changes.</summary>
    <Description("Event fired when the value in the ""RawBidderNumber"" property changes."), _
    Category("Field Change Events")> _
    Public Event RawBidderNumberChanged As EventHandler


#End Region

#Region " Public Properties "

    ''' <summary>
    ''' Resolves the global object this row uses: the one kept by the constructor, or GlobalsShared
    ''' when none was kept. The test runs on each read, so once Dispose clears the field the same
    ''' call returns the shared object.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                ' Reached for rows built with the parameterless constructor, with Nothing or the
                ' shared instance as pGlobal, or after Dispose.
                Return GlobalsShared
            End If
        End Get
    End Property

    ''' <summary>
    ''' Hidden from binding and property browsing, so a grid bound to these rows shows the column
    ''' properties and not this back link to the containing list.
    ''' </summary>
    <Bindable(False), _
    ListBindable(False), _
    Browsable(False), _
    Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentRenreTiaDetails() As cRenreTiaDetails
        Get
            ' Returns the base class's ParentCollection typed as cRenreTiaDetails. No collection
            ' is created here, so the result is whatever the base holds for this row.
            Return Me.ParentCollection
        End Get
    End Property

    ''' <summary>
    ''' Writes the same field as RenreTiaDetailID but skips ValueChanged and the change
    ''' event. A key set through ID is not recorded, and no handler hears of it.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            ' Reads the same field as RenreTiaDetailID, so a key set through either property is
            ' visible through both.
            Return _RenreTiaDetailID
        End Get
        Set(ByVal Value As Integer)
            _RenreTiaDetailID = Value
        End Set
    End Property

    ''' <summary>Primary Key</summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary Key", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="RenreTiaDetailID"), _
    Category("Database Fields"), _
    Description("Primary Key")> _
    Public Overridable Property RenreTiaDetailID() As Integer
        Get
            Return _RenreTiaDetailID
        End Get
        Set(ByVal Value As Integer)
            ' The setter acts only on a real change; writing the current value again calls nothing
            ' and raises nothing. Example: with the key at 12, setting 12 is ignored, while
            ' setting 15 passes 12 and 15 to ValueChanged, stores 15 and raises the event.
            If _RenreTiaDetailID <> Value Then
                ' ValueChanged is called before the field is overwritten, so it still sees the old
                ' value. Swapping this line with the next would pass the new value as both old and
                ' new.
                ValueChanged("RenreTiaDetailID", _RenreTiaDetailID, Value)
                _RenreTiaDetailID = Value
                ' _bSuppressDirty gates only the event. ValueChanged has already run and the field
                ' is already stored, so with suppression on the change is still kept and reported
                ' to ValueChanged, but handlers are not told.
                If _bSuppressDirty = False Then RaiseEvent RenreTiaDetailIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>date of sale</summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="date of sale", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="SaleDate"), _
    Category("Database Fields"), _
    Description("date of sale")> _
    Public Overridable Property SaleDate() As DateTime
        Get
            Return _SaleDate
        End Get
        Set(ByVal Value As DateTime)
            ' DateTime inequality compares ticks only. Two values with equal ticks but a different
            ' Kind count as equal, so the assignment is skipped and the old Kind stays in the
            ' field.
            If _SaleDate <> Value Then
                ValueChanged("SaleDate", _SaleDate, Value)
                _SaleDate = Value
                If _bSuppressDirty = False Then RaiseEvent SaleDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>CaseId from tblCase</summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="CaseId from tblCase", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID"), _
    Category("Database Fields"), _
    Description("CaseId from tblCase")> _
    Public Overridable Property CaseID() As Integer
        Get
            Return _CaseID
        End Get
        Set(ByVal Value As Integer)
            ' Zero is the starting value, so assigning 0 to a fresh row is no change. Only a
            ' nonzero CaseID reaches ValueChanged.
            If _CaseID <> Value Then
                ValueChanged("CaseID", _CaseID, Value)
                _CaseID = Value
                If _bSuppressDirty = False Then RaiseEvent CaseIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>CaseNumber for Case set for Auction</summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="CaseNumber for Case set for Auction", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CaseNumber"), _
    Category("Database Fields"), _
    Description("CaseNumber for Case set for Auction")> _
    Public Overridable Property CaseNumber() As String
        Get
            Return _CaseNumber
        End Get
        Set(ByVal Value As String)
            ' With the field still empty, assigning Nothing therefore matches the stored text and
            ' records no change.
            If Value Is Nothing Then Value = String.Empty
            ' The comparison uses the untrimmed input. Assigning "AB " over a stored "AB"
            ' counts as a change: "AB " is passed as the new value and the event is raised,
            ' though the stored text stays "AB". A Nothing value is taken as empty text
            ' before this test.
            If _CaseNumber <> Value Then
                ' The limit matches MaxLength 50 in the attribute. It is checked on the untrimmed
                ' text before ValueChanged, so a rejected value leaves both the field and the
                ' change record as they were. Example: 48 letters plus 3 trailing spaces is 51
                ' characters and throws, though the trimmed text would fit. Inside a setter,
                ' GetCurrentMethod.Name gives set_CaseNumber.
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, MethodInfo.GetCurrentMethod.Name)
                ValueChanged("CaseNumber", _CaseNumber, Value)
                ' Trim strips leading and trailing white space, so "  A1" is stored as "A1" and
                ' the getter never returns padded text set through here.
                _CaseNumber = Value.Trim
                If _bSuppressDirty = False Then RaiseEvent CaseNumberChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>Property Identifier for the property auctioned. Only populated when there are multiple parcels tied to one case.</summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Property Identifier for the property auctioned. Only populated when there are multiple parcels tied to one case.", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PropertyID"), _
    Category("Database Fields"), _
    Description("Property Identifier for the property auctioned. Only populated when there are multiple parcels tied to one case.")> _
    Public Overridable Property PropertyID() As String
        Get
            Return _PropertyID
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = String.Empty
            If _PropertyID <> Value Then
                ' Same checks as CaseNumber with the same limit of 50. Length is measured before
                ' Trim, and Nothing and untrimmed input follow the same comparison rules.
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, MethodInfo.GetCurrentMethod.Name)
                ValueChanged("PropertyID", _PropertyID, Value)
                _PropertyID = Value.Trim
                If _bSuppressDirty = False Then RaiseEvent PropertyIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>RenreTia AuctionID</summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="RenreTia AuctionID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="AuctionID"), _
    Category("Database Fields"), _
    Description("RenreTia AuctionID")> _
    Public Overridable Property AuctionID() As Integer
        Get
            Return _AuctionID
        End Get
        Set(ByVal Value As Integer)
            ' Plain integer compare with no range check, so negative or zero IDs are stored like
            ' any other value.
            If _AuctionID <> Value Then
                ValueChanged("AuctionID", _AuctionID, Value)
                _AuctionID = Value
                If _bSuppressDirty = False Then RaiseEvent AuctionIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>Date Stamp of Auction</summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date Stamp of Auction", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="SaleDateTime"), _
    Category("Database Fields"), _
    Description("Date Stamp of Auction")> _
    Public Overridable Property SaleDateTime() As DateTime
        Get
            Return _SaleDateTime
        End Get
        Set(ByVal Value As DateTime)
            ' Independent of SaleDate; setting one does not touch the other, so code that needs
            ' both to agree has to set both.
            If _SaleDateTime <> Value Then
                ValueChanged("SaleDateTime", _SaleDateTime, Value)
                _SaleDateTime = Value
                If _bSuppressDirty = False Then RaiseEvent SaleDateTimeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>unknown field from RenreTia</summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="unknown field from RenreTia", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="PTS"), _
    Category("Database Fields"), _
    Description("unknown field from RenreTia")> _
    Public Overridable Property PTS() As Boolean
        Get
            Return _PTS
        End Get
        Set(ByVal Value As Boolean)
            ' Only a flip from the current value records a change. Assigning False to a new row
            ' does nothing, since False is the starting value.
            If _PTS <> Value Then
                ValueChanged("PTS", _PTS, Value)
                _PTS = Value
                If _bSuppressDirty = False Then RaiseEvent PTSChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>Status of Sale - Sale or Cancelled</summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Status of Sale - Sale or Cancelled", MaxLength:=25, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Status"), _
    Category("Database Fields"), _
    Description("Status of Sale - Sale or Cancelled")> _
    Public Overridable Property Status() As String
        Get
            Return _Status
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = String.Empty
            If _Status <> Value Then
                ' The limit here is 25, matching the attribute. Any text up to that length is
                ' accepted; the setter does not restrict it to particular status words.
                If Value.Length > 25 Then Throw New MaxLengthExceededException(Value, 25, Me.GetTableName, MethodInfo.GetCurrentMethod.Name)
                ValueChanged("Status", _Status, Value)
                _Status = Value.Trim
                If _bSuppressDirty = False Then RaiseEvent StatusChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>Amount of the Winning Bid</summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Amount of the Winning Bid", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="WinningBidAmount"), _
    Category("Database Fields"), _
    Description("Amount of the Winning Bid")> _
    Public Overridable Property WinningBidAmount() As Decimal
        Get
            Return _WinningBidAmount
        End Get
        Set(ByVal Value As Decimal)
            ' Decimal equality ignores scale: with 100.5 stored, setting 100.50 counts as equal,
            ' so nothing is recorded and the field keeps its old scale. There is no sign or range
            ' check, so negative amounts are stored.
            If _WinningBidAmount <> Value Then
                ValueChanged("WinningBidAmount", _WinningBidAmount, Value)
                _WinningBidAmount = Value
                If _bSuppressDirty = False Then RaiseEvent WinningBidAmountChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>Reason for Status</summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Reason for Status", MaxLength:=150, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DisableText"), _
    Category("Database Fields"), _
    Description("Reason for Status")> _
    Public Overridable Property DisableText() As String
        Get
            Return _DisableText
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = String.Empty
            If _DisableText <> Value Then
                ' Limit of 150 characters, measured on the untrimmed input. For example, 149
                ' letters followed by two spaces is 151 characters and throws.
                If Value.Length > 150 Then Throw New MaxLengthExceededException(Value, 150, Me.GetTableName, MethodInfo.GetCurrentMethod.Name)
                ValueChanged("DisableText", _DisableText, Value)
                _DisableText = Value.Trim
                If _bSuppressDirty = False Then RaiseEvent DisableTextChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>Amount of Final Judgement</summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Amount of Final Judgement", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="FinalJudgement"), _
    Category("Database Fields"), _
    Description("Amount of Final Judgement")> _
    Public Overridable Property FinalJudgement() As Decimal
        Get
            Return _FinalJudgement
        End Get
        Set(ByVal Value As Decimal)
            ' No rounding happens in this setter, so a value such as 1.2345 is kept in full in the
            ' field even though the column's native type is money.
            If _FinalJudgement <> Value Then
                ValueChanged("FinalJudgement", _FinalJudgement, Value)
                _FinalJudgement = Value
                If _bSuppressDirty = False Then RaiseEvent FinalJudgementChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>Sale Price of Property</summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Sale Price of Property", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="SalePrice"), _
    Category("Database Fields"), _
    Description("Sale Price of Property")> _
    Public Overridable Property SalePrice() As Decimal
        Get
            Return _SalePrice
        End Get
        Set(ByVal Value As Decimal)
            ' Not derived from or checked against the other amounts. Changing SalePrice does not
            ' recalculate DepositAmount, ClerkFee or DocStamps.
            If _SalePrice <> Value Then
                ValueChanged("SalePrice", _SalePrice, Value)
                _SalePrice = Value
                If _bSuppressDirty = False Then RaiseEvent SalePriceChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>Amount of Deposit - 5% of total sale price</summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Amount of Deposit - 5% of total sale price", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="DepositAmount"), _
    Category("Database Fields"), _
    Description("Amount of Deposit - 5% of total sale price")> _
    Public Overridable Property DepositAmount() As Decimal
        Get
            Return _DepositAmount
        End Get
        Set(ByVal Value As Decimal)
            ' The attribute text speaks of 5% of the sale price, but this setter accepts any
            ' value. For a 200000 sale, the caller must compute and assign 10000 itself.
            If _DepositAmount <> Value Then
                ValueChanged("DepositAmount", _DepositAmount, Value)
                _DepositAmount = Value
                If _bSuppressDirty = False Then RaiseEvent DepositAmountChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>Amount of Clerk Fee</summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Amount of Clerk Fee", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="ClerkFee"), _
    Category("Database Fields"), _
    Description("Amount of Clerk Fee")> _
    Public Overridable Property ClerkFee() As Decimal
        Get
            Return _ClerkFee
        End Get
        Set(ByVal Value As Decimal)
            ' Same change test as the other money fields, so assigning the current fee again
            ' raises no ClerkFeeChanged.
            If _ClerkFee <> Value Then
                ValueChanged("ClerkFee", _ClerkFee, Value)
                _ClerkFee = Value
                If _bSuppressDirty = False Then RaiseEvent ClerkFeeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>Doc Stamps Amount</summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Doc Stamps Amount", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="DocStamps"), _
    Category("Database Fields"), _
    Description("Doc Stamps Amount")> _
    Public Overridable Property DocStamps() As Decimal
        Get
            Return _DocStamps
        End Get
        Set(ByVal Value As Decimal)
            ' Handlers of DocStampsChanged run synchronously inside this setter, after the new
            ' value is stored, so they read the new amount through the getter.
            If _DocStamps <> Value Then
                ValueChanged("DocStamps", _DocStamps, Value)
                _DocStamps = Value
                If _bSuppressDirty = False Then RaiseEvent DocStampsChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>Indicator if there was no bid</summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Indicator if there was no bid", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="NoBid"), _
    Category("Database Fields"), _
    Description("Indicator if there was no bid")> _
    Public Overridable Property NoBid() As Boolean
        Get
            Return _NoBid
        End Get
        Set(ByVal Value As Boolean)
            ' Kept apart from the bid fields. Setting NoBid to True does not clear BidderNumber,
            ' WinningBidAmount or the bidder text fields.
            If _NoBid <> Value Then
                ValueChanged("NoBid", _NoBid, Value)
                _NoBid = Value
                If _bSuppressDirty = False Then RaiseEvent NoBidChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>Unique Identifier for Bidder</summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Unique Identifier for Bidder", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="BidderNumber"), _
    Category("Database Fields"), _
    Description("Unique Identifier for Bidder")> _
    Public Overridable Property BidderNumber() As Integer
        Get
            Return _BidderNumber
        End Get
        Set(ByVal Value As Integer)
            ' Zero is both the starting value and a value that can be set; this code gives zero no
            ' special meaning.
            If _BidderNumber <> Value Then
                ValueChanged("BidderNumber", _BidderNumber, Value)
                _BidderNumber = Value
                If _bSuppressDirty = False Then RaiseEvent BidderNumberChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>Name of Bidder</summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Name of Bidder", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="BidderName"), _
    Category("Database Fields"), _
    Description("Name of Bidder")> _
    Public Overridable Property BidderName() As String
        Get
            Return _BidderName
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = String.Empty
            If _BidderName <> Value Then
                ' The largest text limit in the class, 500 characters, again measured before
                ' trimming.
                If Value.Length > 500 Then Throw New MaxLengthExceededException(Value, 500, Me.GetTableName, MethodInfo.GetCurrentMethod.Name)
                ValueChanged("BidderName", _BidderName, Value)
                _BidderName = Value.Trim
                If _bSuppressDirty = False Then RaiseEvent BidderNameChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>Street Address of Bidder</summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Street Address of Bidder", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="BidderStreet"), _
    Category("Database Fields"), _
    Description("Street Address of Bidder")> _
    Public Overridable Property BidderStreet() As String
        Get
            Return _BidderStreet
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = String.Empty
            If _BidderStreet <> Value Then
                ' Limit of 100 characters of untrimmed text. A rejected value throws before
                ' ValueChanged, so no change is recorded.
                If Value.Length > 100 Then Throw New MaxLengthExceededException(Value, 100, Me.GetTableName, MethodInfo.GetCurrentMethod.Name)
                ValueChanged("BidderStreet", _BidderStreet, Value)
                _BidderStreet = Value.Trim
                If _bSuppressDirty = False Then RaiseEvent BidderStreetChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>City of Bidder</summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="City of Bidder", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="BidderCity"), _
    Category("Database Fields"), _
    Description("City of Bidder")> _
    Public Overridable Property BidderCity() As String
        Get
            Return _BidderCity
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = String.Empty
            If _BidderCity <> Value Then
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, MethodInfo.GetCurrentMethod.Name)
                ValueChanged("BidderCity", _BidderCity, Value)
                ' Only the outer white space is removed; spaces between words are kept as given.
                _BidderCity = Value.Trim
                If _bSuppressDirty = False Then RaiseEvent BidderCityChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>State of Bidder</summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="State of Bidder", MaxLength:=2, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="BidderState"), _
    Category("Database Fields"), _
    Description("State of Bidder")> _
    Public Overridable Property BidderState() As String
        Get
            Return _BidderState
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = String.Empty
            If _BidderState <> Value Then
                ' With a limit of 2, any longer value throws, including a two-letter code with a
                ' trailing space: "AB " has length 3 and is rejected before Trim could shorten it.
                If Value.Length > 2 Then Throw New MaxLengthExceededException(Value, 2, Me.GetTableName, MethodInfo.GetCurrentMethod.Name)
                ValueChanged("BidderState", _BidderState, Value)
                _BidderState = Value.Trim
                If _bSuppressDirty = False Then RaiseEvent BidderStateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>Zip Code of Bidder</summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Zip Code of Bidder", MaxLength:=25, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="BidderZip"), _
    Category("Database Fields"), _
    Description("Zip Code of Bidder")> _
    Public Overridable Property BidderZip() As String
        Get
            Return _BidderZip
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = String.Empty
            If _BidderZip <> Value Then
                ' Stored as text up to 25 characters with no format check, so letters, spaces and
                ' dashes are kept as given.
                If Value.Length > 25 Then Throw New MaxLengthExceededException(Value, 25, Me.GetTableName, MethodInfo.GetCurrentMethod.Name)
                ValueChanged("BidderZip", _BidderZip, Value)
                _BidderZip = Value.Trim
                If _bSuppressDirty = False Then RaiseEvent BidderZipChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>Phone Number of Bidder</summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Phone Number of Bidder", MaxLength:=25, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="BidderPhoneNumber"), _
    Category("Database Fields"), _
    Description("Phone Number of Bidder")> _
    Public Overridable Property BidderPhoneNumber() As String
        Get
            Return _BidderPhoneNumber
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = String.Empty
            If _BidderPhoneNumber <> Value Then
                ' Same 25-character limit and trimming as BidderZip. No digit or format check is
                ' applied to the number.
                If Value.Length > 25 Then Throw New MaxLengthExceededException(Value, 25, Me.GetTableName, MethodInfo.GetCurrentMethod.Name)
                ValueChanged("BidderPhoneNumber", _BidderPhoneNumber, Value)
                _BidderPhoneNumber = Value.Trim
                If _bSuppressDirty = False Then RaiseEvent BidderPhoneNumberChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>Party ID that created this record.</summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
    Category("Database Fields"), _
    Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            ' DefaultValue in the attribute is only metadata to this class; the field starts at 0
            ' from its own initializer, not from that setting.
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If _bSuppressDirty = False Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>The date/time this record was created.</summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
    Category("Database Fields"), _
    Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            ' The attribute names a database default, but the field starts at DateTime.MinValue
            ' and this setter does not stamp the current time. A row reads MinValue until a value
            ' is assigned.
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If _bSuppressDirty = False Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>Party ID that last modified this record.</summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
    Category("Database Fields"), _
    Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            ' Goes through ValueChanged like a data column, so changing the audit user is itself
            ' recorded and raises ModifyByUserIDChanged.
            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If _bSuppressDirty = False Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>The last date/time this record was modified.</summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
    Category("Database Fields"), _
    Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            ' Nothing in this class updates ModifyDate when other properties change; it moves only
            ' when assigned here.
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If _bSuppressDirty = False Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>Unique identifier for bidder that can be alpha-numeric</summary>
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Unique identifier for bidder that can be alpha-numeric", MaxLength:=25, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="RawBidderNumber"), _
    Category("Database Fields"), _
    Description("Unique identifier for bidder that can be alpha-numeric")> _
    Public Overridable Property RawBidderNumber() As String
        Get
            Return _RawBidderNumber
        End Get
        Set(ByVal Value As String)
            If Value Is Nothing Then Value = String.Empty
            If _RawBidderNumber <> Value Then
                ' Limit of 25 characters. Unlike BidderNumber it accepts any characters, and its
                ' value is not parsed into BidderNumber.
                If Value.Length > 25 Then Throw New MaxLengthExceededException(Value, 25, Me.GetTableName, MethodInfo.GetCurrentMethod.Name)
                ValueChanged("RawBidderNumber", _RawBidderNumber, Value)
                _RawBidderNumber = Value.Trim
                If _bSuppressDirty = False Then RaiseEvent RawBidderNumberChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

#Region " Public Methods "


#End Region

#Region " Protected Methods "

    ''' <summary>
    ''' Runs the base disposal first, then drops this row's reference to its own global object.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Cleared after the base call whether disposing is True or False. From then on,
        ' GlobalClass returns GlobalsShared.
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
