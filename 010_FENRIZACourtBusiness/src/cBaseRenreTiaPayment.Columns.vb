Imports System.ComponentModel
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' Payment columns of tblRenreTiaPayment (fields, change events, column name constants and
''' DBColumn-attributed properties). Every setter follows the order of the other generated
''' bases: skip when equal, check the length of text columns, report through ValueChanged,
''' store, then raise the column's own event unless _bSuppressDirty is set.
''' Text lengths follow the matching columns of tblRenreTiaDetail where one exists.
''' </summary>
Partial Public MustInherit Class cBaseRenreTiaPayment

#Region " Class Data Area "

    ''' <summary>
    ''' DateTime is a value type, so the date columns start at DateTime.MinValue. Assigning
    ''' DateTime.MinValue to a new object matches the field, so nothing is stored or reported.
    ''' </summary>
    Protected _AuctionDate As DateTime = DateTime.MinValue
    ''' <summary>
    ''' Text fields start as String.Empty, not Nothing. VB's = operator treats Nothing and
    ''' String.Empty as equal, so assigning Nothing to a new object is skipped and the field stays
    ''' String.Empty.
    ''' </summary>
    Protected _CaseNumber As String = String.Empty
    Protected _PropertyID As String = String.Empty
    Protected _BidderName As String = String.Empty
    Protected _BidderStreet As String = String.Empty
    Protected _BidderCity As String = String.Empty
    Protected _BidderState As String = String.Empty
    Protected _BidderZip As String = String.Empty
    Protected _BidderPhoneNumber As String = String.Empty
    Protected _PaymentDate As DateTime = DateTime.MinValue
    ''' <summary>
    ''' Money columns are Decimal and start at 0. Decimal equality ignores trailing zeros, so
    ''' assigning 12.50 when 12.5 is stored is not a change: no ValueChanged call and no event.
    ''' </summary>
    Protected _Amount As Decimal = 0
    Protected _ClerkFee As Decimal = 0
    Protected _ClerkFee3Percent As Decimal = 0
    Protected _AuctionFee As Decimal = 0
    Protected _DocStamps As Decimal = 0
    ''' <summary>
    ''' TransID and PartyID are the only Int32 columns here. Both start at 0, so assigning 0 to a
    ''' new object is skipped.
    ''' </summary>
    Protected _TransID As Int32 = 0
    Protected _TransType As String = String.Empty
    Protected _AuthNum As String = String.Empty
    Protected _FundsAvailable As Decimal = 0
    Protected _PaymentName As String = String.Empty
    Protected _PaymentStreet As String = String.Empty
    Protected _PaymentCity As String = String.Empty
    Protected _PaymentState As String = String.Empty
    Protected _PaymentZip As String = String.Empty
    Protected _PaymentPhoneNumber As String = String.Empty
    Protected _SaleFee As Decimal = 0
    Protected _RawBidderNumber As String = String.Empty
    ''' <summary>
    ''' A new payment starts with PartyID 0, the value the column's description gives for a bidder
    ''' not linked to a party.
    ''' </summary>
    Protected _PartyID As Int32 = 0

#End Region

#Region " Column Names "

    ''' <summary>
    ''' The setters pass these constants to ValueChanged, and each must spell the same name as the
    ''' ColumnName in the matching DBColumn attribute. Rename a column in both places together.
    ''' </summary>
    Public NotInheritable Class DBColumnNames
        ''' <summary>
        ''' RenreTiaPaymentID is the only constant here that none of the setters below uses.
        ''' </summary>
        Public Const RenreTiaPaymentID As String = "RenreTiaPaymentID"
        Public Const AuctionDate As String = "AuctionDate"
        Public Const CaseNumber As String = "CaseNumber"
        Public Const PropertyID As String = "PropertyID"
        Public Const BidderName As String = "BidderName"
        Public Const BidderStreet As String = "BidderStreet"
        Public Const BidderCity As String = "BidderCity"
        Public Const BidderState As String = "BidderState"
        Public Const BidderZip As String = "BidderZip"
        Public Const BidderPhoneNumber As String = "BidderPhoneNumber"
        Public Const PaymentDate As String = "PaymentDate"
        Public Const Amount As String = "Amount"
        Public Const ClerkFee As String = "ClerkFee"
        Public Const ClerkFee3Percent As String = "ClerkFee3Percent"
        Public Const AuctionFee As String = "AuctionFee"
        Public Const DocStamps As String = "DocStamps"
        Public Const TransID As String = "TransID"
        Public Const TransType As String = "TransType"
        Public Const AuthNum As String = "AuthNum"
        Public Const FundsAvailable As String = "FundsAvailable"
        Public Const PaymentName As String = "PaymentName"
        Public Const PaymentStreet As String = "PaymentStreet"
        Public Const PaymentCity As String = "PaymentCity"
        Public Const PaymentState As String = "PaymentState"
        Public Const PaymentZip As String = "PaymentZip"
        Public Const PaymentPhoneNumber As String = "PaymentPhoneNumber"
        Public Const SaleFee As String = "SaleFee"
        Public Const RawBidderNumber As String = "RawBidderNumber"
        Public Const PartyID As String = "PartyID"
    End Class

#End Region

#Region " Events "

    ''' <summary>Event fired when the value in the "AuctionDate" field changes.</summary>
    <Description("Event fired when the value in the ""AuctionDate"" property changes."), Category("Field Change Events")> _
    Public Event AuctionDateChanged As System.EventHandler

    ''' <summary>Event fired when the value in the "CaseNumber" field changes.</summary>
    <Description("Event fired when the value in the ""CaseNumber"" property changes."), Category("Field Change Events")> _
    Public Event CaseNumberChanged As System.EventHandler

    ''' <summary>Event fired when the value in the "PropertyID" field changes.</summary>
    <Description("Event fired when the value in the ""PropertyID"" property changes."), Category("Field Change Events")> _
    Public Event PropertyIDChanged As System.EventHandler

    ''' <summary>Event fired when the value in the "BidderName" field changes.</summary>
    <Description("Event fired when the value in the ""BidderName"" property changes."), Category("Field Change Events")> _
    Public Event BidderNameChanged As System.EventHandler

    ''' <summary>Event fired when the value in the "BidderStreet" field changes.</summary>
    <Description("Event fired when the value in the ""BidderStreet"" property changes."), Category("Field Change Events")> _
    Public Event BidderStreetChanged As System.EventHandler

    ''' <summary>Event fired when the value in the "BidderCity" field changes.</summary>
    <Description("Event fired when the value in the ""BidderCity"" property changes."), Category("Field Change Events")> _
    Public Event BidderCityChanged As System.EventHandler

    ''' <summary>Event fired when the value in the "BidderState" field changes.</summary>
    <Description("Event fired when the value in the ""BidderState"" property changes."), Category("Field Change Events")> _
    Public Event BidderStateChanged As System.EventHandler

    ''' <summary>Event fired when the value in the "BidderZip" field changes.</summary>
    <Description("Event fired when the value in the ""BidderZip"" property changes."), Category("Field Change Events")> _
    Public Event BidderZipChanged As System.EventHandler

    ''' <summary>Event fired when the value in the "BidderPhoneNumber" field changes.</summary>
    <Description("Event fired when the value in the ""BidderPhoneNumber"" property changes."), Category("Field Change Events")> _
    Public Event BidderPhoneNumberChanged As System.EventHandler

    ''' <summary>Event fired when the value in the "PaymentDate" field changes.</summary>
    <Description("Event fired when the value in the ""PaymentDate"" property changes."), Category("Field Change Events")> _
    Public Event PaymentDateChanged As System.EventHandler

    ''' <summary>Event fired when the value in the "Amount" field changes.</summary>
    <Description("Event fired when the value in the ""Amount"" property changes."), Category("Field Change Events")> _
    Public Event AmountChanged As System.EventHandler

    ''' <summary>Event fired when the value in the "ClerkFee" field changes.</summary>
    <Description("Event fired when the value in the ""ClerkFee"" property changes."), Category("Field Change Events")> _
    Public Event ClerkFeeChanged As System.EventHandler

    ''' <summary>Event fired when the value in the "ClerkFee3Percent" field changes.</summary>
    <Description("Event fired when the value in the ""ClerkFee3Percent"" property changes."), Category("Field Change Events")> _
    Public Event ClerkFee3PercentChanged As System.EventHandler

    ''' <summary>Event fired when the value in the "AuctionFee" field changes.</summary>
    <Description("Event fired when the value in the ""AuctionFee"" property changes."), Category("Field Change Events")> _
    Public Event AuctionFeeChanged As System.EventHandler

    ''' <summary>Event fired when the value in the "DocStamps" field changes.</summary>
    <Description("Event fired when the value in the ""DocStamps"" property changes."), Category("Field Change Events")> _
    Public Event DocStampsChanged As System.EventHandler

    ''' <summary>Event fired when the value in the "TransID" field changes.</summary>
    <Description("Event fired when the value in the ""TransID"" property changes."), Category("Field Change Events")> _
    Public Event TransIDChanged As System.EventHandler

    ''' <summary>Event fired when the value in the "TransType" field changes.</summary>
    <Description("Event fired when the value in the ""TransType"" property changes."), Category("Field Change Events")> _
    Public Event TransTypeChanged As System.EventHandler

    ''' <summary>Event fired when the value in the "AuthNum" field changes.</summary>
    <Description("Event fired when the value in the ""AuthNum"" property changes."), Category("Field Change Events")> _
    Public Event AuthNumChanged As System.EventHandler

    ''' <summary>Event fired when the value in the "FundsAvailable" field changes.</summary>
    <Description("Event fired when the value in the ""FundsAvailable"" property changes."), Category("Field Change Events")> _
    Public Event FundsAvailableChanged As System.EventHandler

    ''' <summary>Event fired when the value in the "PaymentName" field changes.</summary>
    <Description("Event fired when the value in the ""PaymentName"" property changes."), Category("Field Change Events")> _
    Public Event PaymentNameChanged As System.EventHandler

    ''' <summary>Event fired when the value in the "PaymentStreet" field changes.</summary>
    <Description("Event fired when the value in the ""PaymentStreet"" property changes."), Category("Field Change Events")> _
    Public Event PaymentStreetChanged As System.EventHandler

    ''' <summary>Event fired when the value in the "PaymentCity" field changes.</summary>
    <Description("Event fired when the value in the ""PaymentCity"" property changes."), Category("Field Change Events")> _
    Public Event PaymentCityChanged As System.EventHandler

    ''' <summary>Event fired when the value in the "PaymentState" field changes.</summary>
    <Description("Event fired when the value in the ""PaymentState"" property changes."), Category("Field Change Events")> _
    Public Event PaymentStateChanged As System.EventHandler

    ''' <summary>Event fired when the value in the "PaymentZip" field changes.</summary>
    <Description("Event fired when the value in the ""PaymentZip"" property changes."), Category("Field Change Events")> _
    Public Event PaymentZipChanged As System.EventHandler

    ''' <summary>Event fired when the value in the "PaymentPhoneNumber" field changes.</summary>
    <Description("Event fired when the value in the ""PaymentPhoneNumber"" property changes."), Category("Field Change Events")> _
    Public Event PaymentPhoneNumberChanged As System.EventHandler

    ''' <summary>Event fired when the value in the "SaleFee" field changes.</summary>
    <Description("Event fired when the value in the ""SaleFee"" property changes."), Category("Field Change Events")> _
    Public Event SaleFeeChanged As System.EventHandler

    ''' <summary>Event fired when the value in the "RawBidderNumber" field changes.</summary>
    <Description("Event fired when the value in the ""RawBidderNumber"" property changes."), Category("Field Change Events")> _
    Public Event RawBidderNumberChanged As System.EventHandler

    ''' <summary>Event fired when the value in the "PartyID" field changes.</summary>
    <Description("Event fired when the value in the ""PartyID"" property changes."), Category("Field Change Events")> _
    Public Event PartyIDChanged As System.EventHandler

#End Region

#Region " Column Properties "

    ''' <summary>
    ''' DateTime equality compares ticks and ignores Kind. Moving the auction by one second counts
    ''' as a change. Changing only Kind, for example from Unspecified to Local with the same ticks,
    ''' is not stored.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="Date of the auction the payment is for", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="AuctionDate")> _
    <System.ComponentModel.Description("Date of the auction the payment is for")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property AuctionDate() As DateTime
        Get
            Return _AuctionDate
        End Get
        Set(ByVal Value As DateTime)
            If Not _AuctionDate = Value Then
                Me.ValueChanged(DBColumnNames.AuctionDate, _AuctionDate, Value)
                _AuctionDate = Value
                ' When _bSuppressDirty is set, the new date is still stored and still passed to
                ' ValueChanged. Only AuctionDateChanged is withheld. The same holds for every
                ' setter below.
                If Not Me._bSuppressDirty Then RaiseEvent AuctionDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="CaseNumber of the case sold at auction", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="CaseNumber")> _
    <System.ComponentModel.Description("CaseNumber of the case sold at auction")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property CaseNumber() As String
        Get
            Return _CaseNumber
        End Get
        Set(ByVal Value As String)
            ' The check compares against the stored text, which is already trimmed. Assigning "A1
            ' " when "A1" is stored counts as a change: ValueChanged receives "A1 " and the event
            ' fires, even though the field ends up unchanged.
            If Not _CaseNumber = Value Then
                ' The limit is checked on the untrimmed value. A 51-character case number ending
                ' in one space throws here, although Trim would leave 50 characters. The exception
                ' carries the value, the limit 50, the table name, and the setter name that
                ' GetCurrentMethod reports, set_CaseNumber.
                If Value IsNot Nothing AndAlso Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ' An overlong value throws before this call, so the field, ValueChanged and the
                ' event all stay untouched.
                Me.ValueChanged(DBColumnNames.CaseNumber, _CaseNumber, Value)
                ' Nothing is stored as Nothing. That can only happen when the field held non-empty
                ' text, because Nothing equals String.Empty in the check above. Any other value is
                ' trimmed here, after ValueChanged has already seen the untrimmed text.
                _CaseNumber = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent CaseNumberChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Property Identifier for the property auctioned", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PropertyID")> _
    <System.ComponentModel.Description("Property Identifier for the property auctioned")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property PropertyID() As String
        Get
            Return _PropertyID
        End Get
        Set(ByVal Value As String)
            If Not _PropertyID = Value Then
                ' PropertyID is text, not a number, with the same 50-character limit as
                ' CaseNumber. The example "000123" keeps its leading zeros. Trailing spaces still
                ' count toward the limit before Trim removes them.
                If Value IsNot Nothing AndAlso Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged(DBColumnNames.PropertyID, _PropertyID, Value)
                _PropertyID = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent PropertyIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Name of Bidder", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="BidderName")> _
    <System.ComponentModel.Description("Name of Bidder")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property BidderName() As String
        Get
            Return _BidderName
        End Get
        Set(ByVal Value As String)
            If Not _BidderName = Value Then
                ' 500 is the widest limit in this class, shared only with PaymentName. A
                ' 501-character name throws even if its last character is a space.
                If Value IsNot Nothing AndAlso Value.Length > 500 Then Throw New ElvaRo.MaxLengthExceededException(Value, 500, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged(DBColumnNames.BidderName, _BidderName, Value)
                _BidderName = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent BidderNameChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Street Address of Bidder", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="BidderStreet")> _
    <System.ComponentModel.Description("Street Address of Bidder")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property BidderStreet() As String
        Get
            Return _BidderStreet
        End Get
        Set(ByVal Value As String)
            If Not _BidderStreet = Value Then
                ' The street has a 100-character limit, as PaymentStreet does. A null street is
                ' skipped by the length check and stored as Nothing only when the field held text.
                If Value IsNot Nothing AndAlso Value.Length > 100 Then Throw New ElvaRo.MaxLengthExceededException(Value, 100, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged(DBColumnNames.BidderStreet, _BidderStreet, Value)
                _BidderStreet = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent BidderStreetChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="City of Bidder", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="BidderCity")> _
    <System.ComponentModel.Description("City of Bidder")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property BidderCity() As String
        Get
            Return _BidderCity
        End Get
        Set(ByVal Value As String)
            If Not _BidderCity = Value Then
                ' The city has a 50-character limit, checked before trimming. "Springfield" with
                ' ten trailing spaces is 21 characters and passes, and is stored as the
                ' 11-character name.
                If Value IsNot Nothing AndAlso Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged(DBColumnNames.BidderCity, _BidderCity, Value)
                _BidderCity = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent BidderCityChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="State of Bidder", MaxLength:=2, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="BidderState")> _
    <System.ComponentModel.Description("State of Bidder")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property BidderState() As String
        Get
            Return _BidderState
        End Get
        Set(ByVal Value As String)
            If Not _BidderState = Value Then
                ' Only two characters are allowed: "AB" passes. " AB" is three characters and
                ' throws, even though Trim would reduce it to two. Assigning "AB " when "AB" is
                ' stored raises BidderStateChanged although the stored value stays "AB".
                If Value IsNot Nothing AndAlso Value.Length > 2 Then Throw New ElvaRo.MaxLengthExceededException(Value, 2, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged(DBColumnNames.BidderState, _BidderState, Value)
                _BidderState = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent BidderStateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Zip Code of Bidder", MaxLength:=25, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="BidderZip")> _
    <System.ComponentModel.Description("Zip Code of Bidder")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property BidderZip() As String
        Get
            Return _BidderZip
        End Get
        Set(ByVal Value As String)
            If Not _BidderZip = Value Then
                ' The zip has a 25-character limit, the same as both phone columns and
                ' RawBidderNumber. Its format is not checked, so "12345-6789" and "12345" are both
                ' accepted as given.
                If Value IsNot Nothing AndAlso Value.Length > 25 Then Throw New ElvaRo.MaxLengthExceededException(Value, 25, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged(DBColumnNames.BidderZip, _BidderZip, Value)
                _BidderZip = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent BidderZipChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Phone Number of Bidder", MaxLength:=25, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="BidderPhoneNumber")> _
    <System.ComponentModel.Description("Phone Number of Bidder")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property BidderPhoneNumber() As String
        Get
            Return _BidderPhoneNumber
        End Get
        Set(ByVal Value As String)
            If Not _BidderPhoneNumber = Value Then
                ' The phone number is stored as text, with punctuation and spaces inside it kept.
                ' Only leading and trailing spaces are removed, after the 25-character check.
                If Value IsNot Nothing AndAlso Value.Length > 25 Then Throw New ElvaRo.MaxLengthExceededException(Value, 25, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged(DBColumnNames.BidderPhoneNumber, _BidderPhoneNumber, Value)
                _BidderPhoneNumber = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent BidderPhoneNumberChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.DateTime, PrimaryKey:=False, Description:="Date of the payment", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="PaymentDate")> _
    <System.ComponentModel.Description("Date of the payment")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property PaymentDate() As DateTime
        Get
            Return _PaymentDate
        End Get
        Set(ByVal Value As DateTime)
            ' PaymentDate and AuctionDate are independent. Nothing here requires the payment to
            ' fall on or after the auction date.
            If Not _PaymentDate = Value Then
                Me.ValueChanged(DBColumnNames.PaymentDate, _PaymentDate, Value)
                _PaymentDate = Value
                If Not Me._bSuppressDirty Then RaiseEvent PaymentDateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Currency DbType maps to the database money type. MaxLength 8 is the column's storage
    ''' size in bytes, not a digit count. The field keeps whatever precision is assigned, while the
    ''' money column holds four decimal places.
    ''' </summary>
    <DBColumn(True, System.Data.DbType.Currency, PrimaryKey:=False, Description:="Amount of the payment", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="Amount")> _
    <System.ComponentModel.Description("Amount of the payment")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property Amount() As Decimal
        Get
            Return _Amount
        End Get
        Set(ByVal Value As Decimal)
            ' Amount has no range check, so a negative amount or 0 is stored like any other value.
            ' Assigning 0 to a new object is skipped because the field already holds 0.
            If Not _Amount = Value Then
                Me.ValueChanged(DBColumnNames.Amount, _Amount, Value)
                _Amount = Value
                If Not Me._bSuppressDirty Then RaiseEvent AmountChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.Currency, PrimaryKey:=False, Description:="Amount of Clerk Fee", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="ClerkFee")> _
    <System.ComponentModel.Description("Amount of Clerk Fee")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property ClerkFee() As Decimal
        Get
            Return _ClerkFee
        End Get
        Set(ByVal Value As Decimal)
            If Not _ClerkFee = Value Then
                ' ClerkFee is stored as given. Nothing here derives it from Amount or from
                ' ClerkFee3Percent.
                Me.ValueChanged(DBColumnNames.ClerkFee, _ClerkFee, Value)
                _ClerkFee = Value
                If Not Me._bSuppressDirty Then RaiseEvent ClerkFeeChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.Currency, PrimaryKey:=False, Description:="Amount of the 3 percent Clerk Fee", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="ClerkFee3Percent")> _
    <System.ComponentModel.Description("Amount of the 3 percent Clerk Fee")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property ClerkFee3Percent() As Decimal
        Get
            Return _ClerkFee3Percent
        End Get
        Set(ByVal Value As Decimal)
            If Not _ClerkFee3Percent = Value Then
                ' The value is taken as given. Nothing here computes it as 3 percent of Amount or
                ' checks it against that figure, so for an Amount of 1000 any value, not just 30,
                ' is accepted.
                Me.ValueChanged(DBColumnNames.ClerkFee3Percent, _ClerkFee3Percent, Value)
                _ClerkFee3Percent = Value
                If Not Me._bSuppressDirty Then RaiseEvent ClerkFee3PercentChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.Currency, PrimaryKey:=False, Description:="Amount of the Auction Fee", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="AuctionFee")> _
    <System.ComponentModel.Description("Amount of the Auction Fee")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property AuctionFee() As Decimal
        Get
            Return _AuctionFee
        End Get
        Set(ByVal Value As Decimal)
            If Not _AuctionFee = Value Then
                ' AuctionFee is an independent money column. Changing it does not adjust Amount,
                ' SaleFee or the clerk fees.
                Me.ValueChanged(DBColumnNames.AuctionFee, _AuctionFee, Value)
                _AuctionFee = Value
                If Not Me._bSuppressDirty Then RaiseEvent AuctionFeeChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.Currency, PrimaryKey:=False, Description:="Doc Stamps Amount", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="DocStamps")> _
    <System.ComponentModel.Description("Doc Stamps Amount")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property DocStamps() As Decimal
        Get
            Return _DocStamps
        End Get
        Set(ByVal Value As Decimal)
            If Not _DocStamps = Value Then
                ' DocStamps follows the Decimal rule: 5.0 and 5.00 compare equal, so switching
                ' between them raises no DocStampsChanged.
                Me.ValueChanged(DBColumnNames.DocStamps, _DocStamps, Value)
                _DocStamps = Value
                If Not Me._bSuppressDirty Then RaiseEvent DocStampsChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="RenreTia transaction identifier", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="TransID")> _
    <System.ComponentModel.Description("RenreTia transaction identifier")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property TransID() As Int32
        Get
            Return _TransID
        End Get
        Set(ByVal Value As Int32)
            If Not _TransID = Value Then
                ' TransID accepts any Int32, including 0 and negative values. Only a different
                ' number counts as a change.
                Me.ValueChanged(DBColumnNames.TransID, _TransID, Value)
                _TransID = Value
                If Not Me._bSuppressDirty Then RaiseEvent TransIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="RenreTia transaction type (payment type)", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TransType")> _
    <System.ComponentModel.Description("RenreTia transaction type (payment type)")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property TransType() As String
        Get
            Return _TransType
        End Get
        Set(ByVal Value As String)
            If Not _TransType = Value Then
                ' TransType is free text up to 50 characters. No list of allowed payment types is
                ' checked here, so any string within the limit is stored after trimming.
                If Value IsNot Nothing AndAlso Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged(DBColumnNames.TransType, _TransType, Value)
                _TransType = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent TransTypeChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Authorization number of the payment", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AuthNum")> _
    <System.ComponentModel.Description("Authorization number of the payment")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property AuthNum() As String
        Get
            Return _AuthNum
        End Get
        Set(ByVal Value As String)
            If Not _AuthNum = Value Then
                ' AuthNum is text, so an authorization number such as "00A17" keeps its leading
                ' zeros and letters. Only surrounding spaces are removed, after the 50-character
                ' check.
                If Value IsNot Nothing AndAlso Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged(DBColumnNames.AuthNum, _AuthNum, Value)
                _AuthNum = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent AuthNumChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.Currency, PrimaryKey:=False, Description:="Funds available", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="FundsAvailable")> _
    <System.ComponentModel.Description("Funds available")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property FundsAvailable() As Decimal
        Get
            Return _FundsAvailable
        End Get
        Set(ByVal Value As Decimal)
            ' FundsAvailable has no range check, so a negative value is stored like any other. It
            ' is not compared with Amount here.
            If Not _FundsAvailable = Value Then
                Me.ValueChanged(DBColumnNames.FundsAvailable, _FundsAvailable, Value)
                _FundsAvailable = Value
                If Not Me._bSuppressDirty Then RaiseEvent FundsAvailableChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Name of the payer", MaxLength:=500, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PaymentName")> _
    <System.ComponentModel.Description("Name of the payer")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property PaymentName() As String
        Get
            Return _PaymentName
        End Get
        Set(ByVal Value As String)
            If Not _PaymentName = Value Then
                ' The payer's name is separate from BidderName. Both have a 500-character limit,
                ' and neither setter copies into the other.
                If Value IsNot Nothing AndAlso Value.Length > 500 Then Throw New ElvaRo.MaxLengthExceededException(Value, 500, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged(DBColumnNames.PaymentName, _PaymentName, Value)
                _PaymentName = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent PaymentNameChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Street Address of the payer", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PaymentStreet")> _
    <System.ComponentModel.Description("Street Address of the payer")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property PaymentStreet() As String
        Get
            Return _PaymentStreet
        End Get
        Set(ByVal Value As String)
            If Not _PaymentStreet = Value Then
                ' Same 100-character limit as BidderStreet, checked before Trim. A 101-character
                ' street with a trailing space throws.
                If Value IsNot Nothing AndAlso Value.Length > 100 Then Throw New ElvaRo.MaxLengthExceededException(Value, 100, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged(DBColumnNames.PaymentStreet, _PaymentStreet, Value)
                _PaymentStreet = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent PaymentStreetChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="City of the payer", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PaymentCity")> _
    <System.ComponentModel.Description("City of the payer")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property PaymentCity() As String
        Get
            Return _PaymentCity
        End Get
        Set(ByVal Value As String)
            If Not _PaymentCity = Value Then
                ' Same 50-character limit as BidderCity. Assigning Nothing stores Nothing only
                ' when the field held text, because otherwise the equality check skips it.
                If Value IsNot Nothing AndAlso Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged(DBColumnNames.PaymentCity, _PaymentCity, Value)
                _PaymentCity = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent PaymentCityChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="State of the payer", MaxLength:=2, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PaymentState")> _
    <System.ComponentModel.Description("State of the payer")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property PaymentState() As String
        Get
            Return _PaymentState
        End Get
        Set(ByVal Value As String)
            If Not _PaymentState = Value Then
                ' Two characters at most, as with BidderState. "AB" passes and "ABC" throws before
                ' ValueChanged or the event run.
                If Value IsNot Nothing AndAlso Value.Length > 2 Then Throw New ElvaRo.MaxLengthExceededException(Value, 2, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged(DBColumnNames.PaymentState, _PaymentState, Value)
                _PaymentState = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent PaymentStateChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Zip Code of the payer", MaxLength:=25, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PaymentZip")> _
    <System.ComponentModel.Description("Zip Code of the payer")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property PaymentZip() As String
        Get
            Return _PaymentZip
        End Get
        Set(ByVal Value As String)
            If Not _PaymentZip = Value Then
                ' Same 25-character limit as BidderZip. No format is checked, and interior spaces
                ' or hyphens are kept.
                If Value IsNot Nothing AndAlso Value.Length > 25 Then Throw New ElvaRo.MaxLengthExceededException(Value, 25, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged(DBColumnNames.PaymentZip, _PaymentZip, Value)
                _PaymentZip = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent PaymentZipChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Phone Number of the payer", MaxLength:=25, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PaymentPhoneNumber")> _
    <System.ComponentModel.Description("Phone Number of the payer")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property PaymentPhoneNumber() As String
        Get
            Return _PaymentPhoneNumber
        End Get
        Set(ByVal Value As String)
            If Not _PaymentPhoneNumber = Value Then
                ' Same 25-character limit as BidderPhoneNumber. A 26-character value with a
                ' trailing space throws even though Trim would leave 25.
                If Value IsNot Nothing AndAlso Value.Length > 25 Then Throw New ElvaRo.MaxLengthExceededException(Value, 25, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged(DBColumnNames.PaymentPhoneNumber, _PaymentPhoneNumber, Value)
                _PaymentPhoneNumber = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent PaymentPhoneNumberChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.Currency, PrimaryKey:=False, Description:="Amount of the Sale Fee", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, ColumnName:="SaleFee")> _
    <System.ComponentModel.Description("Amount of the Sale Fee")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property SaleFee() As Decimal
        Get
            Return _SaleFee
        End Get
        Set(ByVal Value As Decimal)
            If Not _SaleFee = Value Then
                ' SaleFee is stored as given and is not summed with the other fees or checked
                ' against Amount here.
                Me.ValueChanged(DBColumnNames.SaleFee, _SaleFee, Value)
                _SaleFee = Value
                If Not Me._bSuppressDirty Then RaiseEvent SaleFeeChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.AnsiString, PrimaryKey:=False, Description:="Unique identifier for bidder that can be alpha-numeric", MaxLength:=25, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="RawBidderNumber")> _
    <System.ComponentModel.Description("Unique identifier for bidder that can be alpha-numeric")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property RawBidderNumber() As String
        Get
            Return _RawBidderNumber
        End Get
        Set(ByVal Value As String)
            If Not _RawBidderNumber = Value Then
                ' The bidder number is kept as text, so "007" and "7" are different values.
                ' Trimming means " 7" and "7" end up stored the same. Assigning " 7" over "7"
                ' still reports a change.
                If Value IsNot Nothing AndAlso Value.Length > 25 Then Throw New ElvaRo.MaxLengthExceededException(Value, 25, Me.GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                Me.ValueChanged(DBColumnNames.RawBidderNumber, _RawBidderNumber, Value)
                _RawBidderNumber = If(Value Is Nothing, Value, Value.Trim)
                If Not Me._bSuppressDirty Then RaiseEvent RawBidderNumberChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, System.Data.DbType.Int32, PrimaryKey:=False, Description:="Bidder PartyID from tblParty, 0 when not linked", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PartyID")> _
    <System.ComponentModel.Description("Bidder PartyID from tblParty, 0 when not linked")> _
    <System.ComponentModel.Category("Database Fields")> _
    Public Overridable Property PartyID() As Int32
        Get
            Return _PartyID
        End Get
        Set(ByVal Value As Int32)
            ' Any Int32 is accepted. Nothing here checks that the party exists in tblParty, and 0
            ' keeps the unlinked meaning given in the column description.
            If Not _PartyID = Value Then
                Me.ValueChanged(DBColumnNames.PartyID, _PartyID, Value)
                _PartyID = Value
                If Not Me._bSuppressDirty Then RaiseEvent PartyIDChanged(Me, System.EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

End Class
