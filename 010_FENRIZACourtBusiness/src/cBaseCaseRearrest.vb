' Holds one tblCaseRearrest row in memory as a base class for a concrete row type. Each column
' value sits in a protected field behind an overridable property. Every setter follows the same
' sequence: compare with the stored value, report the old and new values to ValueChanged, store
' the value, then raise that column's Changed event unless _bSuppressDirty is set. String setters
' also turn Nothing into an empty string, reject values over the column length, and store the
' value trimmed. The constructors may keep a non-shared global or database object before Init
' runs, and GlobalClass falls back to the shared global when none was kept.
#Region " Option Statements "

Option Explicit On
Option Strict On
Option Infer Off

#End Region

#Region " Imports "

Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Reflection
Imports System.ComponentModel
Imports FENRIZA.Court.Constants

#End Region

<Serializable(), _
 FENRIZATableInfo("tblCaseRearrest", _
              "Stores information related to Case Rearrests", _
              FENRIZATableInfo.eClassType.DataClass, _
              FENRIZATableInfo.eCollectionOrItem.ItemClass, _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cCaseRearrest", _
              CollectionClassName:="cCaseRearrests", _
              IsAdminClass:=False, _
              HasGlobalPointer:=True, _
              IsSettingsClass:=False), _
Category("Foreign Parents"), _
Description("Stores information related to Case Rearrests - Individual Row Class for the tblCaseRearrest Table")> _
Public MustInherit Class cBaseCaseRearrest
    Inherits FENRIZABaseClassItem

#Region " Member Variables "

    ''' <summary>
    ''' Stays Nothing unless the constructor received a global object that is not the shared one.
    ''' Dispose resets it to Nothing, so GlobalClass then returns the shared instance again.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' The key is also read and written by the ID override. That path changes this field directly,
    ''' without change tracking or an event.
    ''' </summary>
    Protected _CaseRearrestID As Int32 = 0
    Protected _CaseID As Int32 = 0
    Protected _CaseProcessActionID As Int32 = 0
    Protected _CaseReopenID As Int32 = 0
    ''' <summary>
    ''' Date.MinValue is the in-memory starting value for every date field here. It is also the
    ''' value a row keeps until a setter assigns a date.
    ''' </summary>
    Protected _RearrestDate As Date = Date.MinValue
    Protected _RearrestPartyNameID As Int32 = 0
    Protected _RearrestAgencyID As Int32 = 0
    ''' <summary>
    ''' The string fields start as String.Empty, not Nothing. This lets the setters' &lt;&gt;
    ''' comparison and Trim work on them from the first assignment.
    ''' </summary>
    Protected _RearrestCaseNumber As String = String.Empty
    Protected _RearrestOBTSNumber As String = String.Empty
    Protected _RearrestReasonCode As String = String.Empty
    Protected _CreateByUserID As Int32 = 0
    Protected _CreateDate As Date = Date.MinValue
    Protected _ModifyByUserID As Int32 = 0
    Protected _ModifyDate As Date = Date.MinValue
    Protected _RearrestBookingNumber As String = String.Empty

#End Region

#Region " Properties "

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The field is checked on every read, so clearing it in Dispose switches callers back
            ' to CourtDataLayer.GlobalsShared.
            If _GlobalClass IsNot Nothing Then Return _GlobalClass Else Return CourtDataLayer.GlobalsShared
        End Get
    End Property

#End Region

#Region " New/Init "

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New()
        ' When the caller passes the shared global or Nothing, the field stays Nothing and
        ' GlobalClass reaches the same shared object through its fallback.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal
        ' _DB_ is assigned only for a database object that is neither Nothing nor
        ' CourtDataLayer.DataBaseShared. In every other case it keeps whatever it held after
        ' MyBase.New.
        If pDB IsNot CourtDataLayer.DataBaseShared AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' Init runs after the optional assignments above, so base initialisation sees any injected
        ' objects.
        Init()
    End Sub

    ''' <summary>
    ''' Parameterless path: no global or database object is stored, so GlobalClass resolves to the
    ''' shared global.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub

    Public Overrides Sub Init()
        ' Base initialisation runs first. The flag below is then set on top of whatever the base
        ' Init leaves.
        MyBase.Init()
        ' Marks this row type as having no child table for the base class logic that reads
        ' _HasChildTable.
        _HasChildTable = False
    End Sub

#End Region

#Region " ParentCollection "

    <Bindable(False), _
     Browsable(False), _
     ListBindable(False), _
     Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCaseRearrests() As cCaseRearrests
        Get
            ' Returns Nothing when there is no parent collection. Throws InvalidCastException when
            ' the parent is a collection of any other type.
            Return CType(MyBase.ParentCollection, cCaseRearrests)
        End Get
    End Property

#End Region

#Region " Field Changed Events "

    Public Overrides Property ID() As Integer
        Get
            ' Maps the generic ID used by the base class onto the CaseRearrestID column.
            Return _CaseRearrestID
        End Get
        Set(ByVal value As Integer)
            ' Unlike the CaseRearrestID setter, this path skips the equality check, ValueChanged
            ' and the CaseRearrestIDChanged event.
            _CaseRearrestID = value
        End Set
    End Property

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""CaseRearrestID"" property changes.")> _
    Public Event CaseRearrestIDChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""CaseID"" property changes.")> _
    Public Event CaseIDChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""CaseProcessActionID"" property changes.")> _
    Public Event CaseProcessActionIDChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""CaseReopenID"" property changes.")> _
    Public Event CaseReopenIDChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""RearrestDate"" property changes.")> _
    Public Event RearrestDateChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""RearrestPartyNameID"" property changes.")> _
    Public Event RearrestPartyNameIDChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""RearrestAgencyID"" property changes.")> _
    Public Event RearrestAgencyIDChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""RearrestCaseNumber"" property changes.")> _
    Public Event RearrestCaseNumberChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""RearrestOBTSNumber"" property changes.")> _
    Public Event RearrestOBTSNumberChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""RearrestReasonCode"" property changes.")> _
    Public Event RearrestReasonCodeChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    Public Event CreateByUserIDChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    Public Event CreateDateChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    Public Event ModifyByUserIDChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    Public Event ModifyDateChanged As EventHandler

    <Category("Field Change Events"), _
     Description("Event fired when the value in the ""RearrestBookingNumber"" property changes.")> _
    Public Event RearrestBookingNumberChanged As EventHandler

#End Region

#Region " Methods and Subs "

    <DBColumn(False, DbType.Int32, ColumnName:="CaseRearrestID", DefaultValue:="", Description:="Primary Key field for Rearrest", MaxLength:=4, NativeType:="int", OBTS:=False, PrimaryKey:=True), _
     Description("Primary Key field for Rearrest"), _
     Category("Database Fields")> _
    Public Overridable Property CaseRearrestID() As Int32
        Get
            Return _CaseRearrestID
        End Get
        Set(ByVal value As Int32)
            ' The equality guard means assigning the current value calls nothing and raises no
            ' event.
            If _CaseRearrestID <> value Then

                ' ValueChanged must run before the assignment below, because it is passed the
                ' field's old value. Swapping the two lines would report the new value twice.
                ValueChanged("CaseRearrestID", _CaseRearrestID, value)
                _CaseRearrestID = value
                ' _bSuppressDirty blocks only the event. ValueChanged above has already been
                ' called either way.
                If Not _bSuppressDirty Then RaiseEvent CaseRearrestIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The attribute declares a database default of ((0)), which matches the field's in-memory
    ''' starting value of 0.
    ''' </summary>
    <DBColumn(True, DbType.Int32, ColumnName:="CaseID", DefaultValue:="((0))", Description:="Case ID that this rearrest belongs to (from tblCase)", MaxLength:=4, NativeType:="int", OBTS:=False, PrimaryKey:=False, Unsigned:=True), _
     Description("Case ID that this rearrest belongs to (from tblCase)"), _
     Category("Database Fields")> _
        Public Overridable Property CaseID() As Int32
        Get
            Return _CaseID
        End Get
        Set(ByVal value As Int32)
            ' Integer keys are compared by value. For example, setting 0 on a new row does
            ' nothing, while setting 15 reports (0, 15) and raises CaseIDChanged.
            If _CaseID <> value Then
                ValueChanged("CaseID", _CaseID, value)
                _CaseID = value
                If Not _bSuppressDirty Then RaiseEvent CaseIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, ColumnName:="CaseProcessActionID", DefaultValue:="((0))", Description:="Link to tblCaseProcessAction related to Rearrest", MaxLength:=4, NativeType:="int", OBTS:=False, PrimaryKey:=False, Unsigned:=True), _
     Description("Link to tblCaseProcessAction related to Rearrest"), _
     Category("Database Fields")> _
        Public Overridable Property CaseProcessActionID() As Int32
        Get
            Return _CaseProcessActionID
        End Get
        Set(ByVal value As Int32)
            If _CaseProcessActionID <> value Then
                ValueChanged("CaseProcessActionID", _CaseProcessActionID, value)
                _CaseProcessActionID = value
                If Not _bSuppressDirty Then RaiseEvent CaseProcessActionIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, ColumnName:="CaseReopenID", DefaultValue:="", Description:="ID from tblCaseReopen to which this record is related.", MaxLength:=4, NativeType:="int", OBTS:=False, PrimaryKey:=False), _
     Description("ID from tblCaseReopen to which this record is related."), _
     Category("Database Fields")> _
    Public Overridable Property CaseReopenID() As Int32
        Get
            Return _CaseReopenID
        End Get
        Set(ByVal value As Int32)
            If _CaseReopenID <> value Then

                ValueChanged("CaseReopenID", _CaseReopenID, value)
                _CaseReopenID = value
                If Not _bSuppressDirty Then RaiseEvent CaseReopenIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, ColumnName:="RearrestDate", DefaultValue:="", Description:="Date of Rearrest", MaxLength:=8, NativeType:="datetime", OBTS:=False, PrimaryKey:=False), _
     Description("Date of Rearrest"), _
     Category("Database Fields")> _
    Public Overridable Property RearrestDate() As Date
        Get
            Return _RearrestDate
        End Get
        Set(ByVal value As Date)
            ' Date comparison is exact, including the time part. For example, assigning the same
            ' day with a different time counts as a change and raises RearrestDateChanged.
            If _RearrestDate <> value Then

                ValueChanged("RearrestDate", _RearrestDate, value)
                _RearrestDate = value
                If Not _bSuppressDirty Then RaiseEvent RearrestDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, ColumnName:="RearrestPartyNameID", DefaultValue:="((0))", Description:="Party Name at which the defendant was rearrested as, link to tblPartyName", MaxLength:=4, NativeType:="int", OBTS:=False, PrimaryKey:=False, Unsigned:=True), _
     Description("Party Name at which the defendant was rearrested as, link to tblPartyName"), _
     Category("Database Fields")> _
    Public Overridable Property RearrestPartyNameID() As Int32
        Get
            Return _RearrestPartyNameID
        End Get
        Set(ByVal value As Int32)
            If _RearrestPartyNameID <> value Then
                ValueChanged("RearrestPartyNameID", _RearrestPartyNameID, value)
                _RearrestPartyNameID = value
                If Not _bSuppressDirty Then RaiseEvent RearrestPartyNameIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, ColumnName:="RearrestAgencyID", DefaultValue:="((0))", Description:="Link to the Agency that Rearrested this (PartyID), link to tblParty", MaxLength:=4, NativeType:="int", OBTS:=False, PrimaryKey:=False, Unsigned:=True), _
     Description("Link to the Agency that Rearrested this (PartyID), link to tblParty"), _
     Category("Database Fields")> _
    Public Overridable Property RearrestAgencyID() As Int32
        Get
            Return _RearrestAgencyID
        End Get
        Set(ByVal value As Int32)
            If _RearrestAgencyID <> value Then
                ValueChanged("RearrestAgencyID", _RearrestAgencyID, value)
                _RearrestAgencyID = value
                If Not _bSuppressDirty Then RaiseEvent RearrestAgencyIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, ColumnName:="RearrestCaseNumber", DefaultValue:="", Description:="Case Number at Rearrest", MaxLength:=50, NativeType:="varchar", OBTS:=False, PrimaryKey:=False), _
     Description("Case Number at Rearrest"), _
     Category("Database Fields")> _
    Public Overridable Property RearrestCaseNumber() As String
        Get
            Return _RearrestCaseNumber
        End Get
        Set(ByVal value As String)
            ' VB string comparison treats Nothing and an empty string as equal. Assigning Nothing
            ' while the field is empty therefore skips the whole block.
            If _RearrestCaseNumber <> value Then
                ' Turns Nothing into an empty string so the Length and Trim calls below cannot hit
                ' a null reference.
                If value Is Nothing Then value = String.Empty
                ' The limit of 50 matches MaxLength in the attribute. The check runs on the
                ' untrimmed text, so 51 characters with padding are rejected even if the trimmed
                ' text would fit. GetCurrentMethod inside a setter yields the accessor name
                ' set_RearrestCaseNumber.
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, MethodInfo.GetCurrentMethod().Name)
                ' ValueChanged receives the untrimmed value, while the field below keeps the
                ' trimmed one. For example, assigning " A1 " reports " A1 " but stores "A1".
                ValueChanged("RearrestCaseNumber", _RearrestCaseNumber, value)
                ' Because the field is stored trimmed, assigning " A1 " again later still differs
                ' from "A1" and goes through the change path once more.
                _RearrestCaseNumber = value.Trim
                If Not _bSuppressDirty Then RaiseEvent RearrestCaseNumberChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, ColumnName:="RearrestOBTSNumber", DefaultValue:="", Description:="OBTS Number at rearrest", MaxLength:=50, NativeType:="varchar", OBTS:=False, PrimaryKey:=False), _
     Description("OBTS Number at rearrest"), _
     Category("Database Fields")> _
    Public Overridable Property RearrestOBTSNumber() As String
        Get
            Return _RearrestOBTSNumber
        End Get
        Set(ByVal value As String)
            If _RearrestOBTSNumber <> value Then
                ' Same Nothing handling as RearrestCaseNumber, applied before the length check.
                If value Is Nothing Then value = String.Empty
                ' The 50-character limit matches the varchar(50) column declared in the attribute
                ' and is checked before any trimming.
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, MethodInfo.GetCurrentMethod().Name)
                ValueChanged("RearrestOBTSNumber", _RearrestOBTSNumber, value)
                ' The field stores the trimmed text, while ValueChanged above was given the value
                ' as assigned.
                _RearrestOBTSNumber = value.Trim
                If Not _bSuppressDirty Then RaiseEvent RearrestOBTSNumberChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, ColumnName:="RearrestReasonCode", DefaultValue:="", Description:="Rearrest Reason Code", MaxLength:=50, NativeType:="varchar", OBTS:=False, PrimaryKey:=False), _
     Description("Rearrest Reason Code"), _
     Category("Database Fields")> _
    Public Overridable Property RearrestReasonCode() As String
        Get
            Return _RearrestReasonCode
        End Get
        Set(ByVal value As String)
            If _RearrestReasonCode <> value Then
                ' Nothing becomes an empty string, so clearing the code by assigning Nothing
                ' behaves like assigning "".
                If value Is Nothing Then value = String.Empty
                ' Input longer than 50 characters throws before ValueChanged is called, which
                ' leaves both the field and the change record untouched.
                If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, GetTableName, MethodInfo.GetCurrentMethod().Name)
                ValueChanged("RearrestReasonCode", _RearrestReasonCode, value)
                ' Leading and trailing whitespace is removed only when storing. The comparison at
                ' the top of the setter uses the raw input.
                _RearrestReasonCode = value.Trim
                If Not _bSuppressDirty Then RaiseEvent RearrestReasonCodeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, ColumnName:="CreateByUserID", DefaultValue:="((0))", Description:="Party ID that created this record", MaxLength:=4, NativeType:="int", OBTS:=False, PrimaryKey:=False), _
     Description("Party ID that created this record"), _
     Category("Database Fields")> _
    Public Overridable Property CreateByUserID() As Int32
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal value As Int32)
            ' This audit column has no logic of its own here. It goes through the same change
            ' reporting as any data column whenever something assigns it.
            If _CreateByUserID <> value Then

                ValueChanged("CreateByUserID", _CreateByUserID, value)
                _CreateByUserID = value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' getdate() is declared as the database-side default. In memory the field stays Date.MinValue
    ''' until a value is assigned.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, ColumnName:="CreateDate", DefaultValue:="(getdate())", Description:="The date/time this record was created.", MaxLength:=8, NativeType:="datetime", OBTS:=False, PrimaryKey:=False), _
     Description("The date/time this record was created."), _
     Category("Database Fields")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal value As Date)
            If _CreateDate <> value Then

                ' Assigning a new creation timestamp is tracked like any other column change, with
                ' the old value passed first.
                ValueChanged("CreateDate", _CreateDate, value)
                _CreateDate = value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.Int32, ColumnName:="ModifyByUserID", DefaultValue:="((0))", Description:="Party ID that last modified this record.", MaxLength:=4, NativeType:="int", OBTS:=False, PrimaryKey:=False), _
     Description("Party ID that last modified this record."), _
     Category("Database Fields")> _
    Public Overridable Property ModifyByUserID() As Int32
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal value As Int32)
            ' Same guard as the other integer setters: only a different user id reaches
            ' ValueChanged and the event.
            If _ModifyByUserID <> value Then

                ValueChanged("ModifyByUserID", _ModifyByUserID, value)
                _ModifyByUserID = value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    <DBColumn(True, DbType.DateTime, ColumnName:="ModifyDate", DefaultValue:="(getdate())", Description:="The last date/time this record was modified", MaxLength:=8, NativeType:="datetime", OBTS:=False, PrimaryKey:=False), _
     Description("The last date/time this record was modified"), _
     Category("Database Fields")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal value As Date)
            ' A ModifyDate that differs from the stored one, even by a fraction of a second,
            ' counts as a change and raises ModifyDateChanged unless suppressed.
            If _ModifyDate <> value Then

                ValueChanged("ModifyDate", _ModifyDate, value)
                _ModifyDate = value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the only string column here with a 100-character limit; the others allow 50.
    ''' </summary>
    <DBColumn(True, DbType.AnsiString, ColumnName:="RearrestBookingNumber", DefaultValue:="", Description:="BookingNumber related to the rearrest", MaxLength:=100, NativeType:="varchar", OBTS:=False, PrimaryKey:=False), _
     Description("BookingNumber related to the rearrest"), _
     Category("Database Fields")> _
    Public Overridable Property RearrestBookingNumber() As String
        Get
            Return _RearrestBookingNumber
        End Get
        Set(ByVal value As String)
            If _RearrestBookingNumber <> value Then
                ' Nothing is normalised before the length check, as in the other string setters.
                If value Is Nothing Then value = String.Empty
                ' The limit is 100 to match the attribute. A 101-character value throws
                ' MaxLengthExceededException, naming this table and the set_RearrestBookingNumber
                ' accessor.
                If value.Length > 100 Then Throw New ElvaRo.MaxLengthExceededException(value, 100, GetTableName, MethodInfo.GetCurrentMethod().Name)
                ValueChanged("RearrestBookingNumber", _RearrestBookingNumber, value)
                ' Trimming happens only here, so ValueChanged above records the value exactly as
                ' the caller passed it.
                _RearrestBookingNumber = value.Trim
                If Not _bSuppressDirty Then RaiseEvent RearrestBookingNumberChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Base disposal runs first. Only then is the kept global reference dropped, after which
    ''' GlobalClass returns the shared global.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
