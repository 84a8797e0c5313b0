' Holds one row of tblCourtTypeDocketCodeFee as an abstract base that cCourtTypeDocketCodeFee
' extends; the row carries foreign keys to a court-type docket code and a court-type fee, audit
' stamps and two Boolean flags. Each column is a protected backing field behind an overridable
' property. A property's setter does nothing when the value is equal; otherwise it reports the old
' and new value to ValueChanged, stores the new value, and raises that field's Changed event
' unless _bSuppressDirty is set. Constructors decide whether the row keeps its own cGlobal and
' database or falls back to the shared ones from CourtDataLayer, and then run Init.
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes

''' <summary>
''' The attributes map this class to tblCourtTypeDocketCodeFee as the single-item class and name
''' cCourtTypeDocketCodeFees as its collection, so table, class and collection names must stay in
''' step.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblCourtTypeDocketCodeFee", "(tblCourtTypeDocketCodeFee table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.Base, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cCourtTypeDocketCodeFee", CollectionClassName:="cCourtTypeDocketCodeFees", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Category("Foreign Parents")> _
<Description("(tblCourtTypeDocketCodeFee table has no MS_Description Extended Property) - Individual Row Class for the tblCourtTypeDocketCodeFee Table")> _
Public MustInherit Class cBaseCourtTypeDocketCodeFee
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Holds a cGlobal only when the row was built with one that differs from
    ''' CourtDataLayer.GlobalsShared; otherwise it stays Nothing.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Callers get a cGlobal even when none was stored: a Nothing field falls back to the shared
    ''' instance, including after Dispose has cleared it.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If _GlobalClass Is Nothing Then
                Return CourtDataLayer.GlobalsShared
            Else
                Return _GlobalClass
            End If
        End Get
    End Property

    ''' <summary>
    ''' pDB goes to the base constructor first, and the stored copies are set only afterwards, so
    ''' the base never sees _GlobalClass or _DB_ filled.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZA.SharedRemoting.FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        ' Passing Nothing or the shared instance leaves _GlobalClass empty, so GlobalClass answers
        ' with CourtDataLayer.GlobalsShared in both cases.
        If pGlobal IsNot Nothing Then
            If pGlobal IsNot CourtDataLayer.GlobalsShared Then
                _GlobalClass = pGlobal
            End If
        End If
        ' Mirrors the global check: _DB_ is set only for a database other than
        ' CourtDataLayer.DataBaseShared.
        If pDB IsNot Nothing Then
            If pDB IsNot CourtDataLayer.DataBaseShared Then
                _DB_ = pDB
            End If
        End If

        ' Init runs last so it works on a row whose global and database choices are already
        ' settled.
        Init()
    End Sub

    ''' <summary>
    ''' The parameterless constructor stores no global, so GlobalClass returns the shared instance.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub

    ''' <summary>
    ''' The base Init runs first and _HasChildTable is set after it, so the False value for this row
    ''' wins over anything the base assigns.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        _HasChildTable = False
    End Sub

#Region "Parent Type Objects"
    ''' <summary>
    ''' Returns the base ParentCollection under the typed collection name; it is hidden from binding
    ''' and property grids.
    ''' </summary>
    <Bindable(False), ListBindable(False), Browsable(False), Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentCourtTypeDocketCodeFees() As cCourtTypeDocketCodeFees
        Get
            Return ParentCollection
        End Get
    End Property
#End Region

#Region "Id"
    ''' <summary>
    ''' ID reads and writes the same field as CourtTypeDocketCodeFeeID, but its setter skips
    ''' ValueChanged and raises no event, so a change made through ID goes unreported.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _CourtTypeDocketCodeFeeID
        End Get
        Set(ByVal value As Integer)
            _CourtTypeDocketCodeFeeID = value
        End Set
    End Property
#End Region

#Region "Properties"

#Region "CourtTypeDocketCodeFeeID Property"
    ''' <summary>
    ''' Assigning Nothing to an Integer gives 0, so a new row reports key 0 until one is loaded or
    ''' set.
    ''' </summary>
    Protected _CourtTypeDocketCodeFeeID As Integer = Nothing
    <Description("Event fired when the value in the ""CourtTypeDocketCodeFeeID"" property changes."), Category("Field Change Events")> _
    Public Event CourtTypeDocketCodeFeeIDChanged As EventHandler

    ''' <summary>
    ''' This is the only column marked PrimaryKey:=True; the other columns pass True as the first
    ''' DBColumn argument where this one passes False.
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key for tblCourtTypeDocketCodeFee", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeDocketCodeFeeID"), Category("Database Fields"), Description("Primary key for tblCourtTypeDocketCodeFee")> _
    Public Overridable Property CourtTypeDocketCodeFeeID() As Integer
        Get
            Return _CourtTypeDocketCodeFeeID
        End Get
        Set(ByVal value As Integer)
            ' An equal value returns at once; for example, setting 0 on a new row calls nothing
            ' and raises nothing.
            If _CourtTypeDocketCodeFeeID <> value Then
                ' ValueChanged is called before the field is overwritten, so it receives the real
                ' old value; setting 7 on a new row passes ("CourtTypeDocketCodeFeeID", 0, 7).
                ValueChanged("CourtTypeDocketCodeFeeID", _CourtTypeDocketCodeFeeID, value)
                _CourtTypeDocketCodeFeeID = value
                ' While _bSuppressDirty is True the value is still stored and ValueChanged is
                ' still called; only the event is withheld.
                If _bSuppressDirty = False Then
                    RaiseEvent CourtTypeDocketCodeFeeIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region

#Region "CourtTypeDocketCodeID Property"
    Protected _CourtTypeDocketCodeID As Integer = Nothing
    <Description("Event fired when the value in the ""CourtTypeDocketCodeID"" property changes."), Category("Field Change Events")> _
    Public Event CourtTypeDocketCodeIDChanged As EventHandler

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Foreign key to tblCourtTypeDocketCode", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeDocketCodeID"), Category("Database Fields"), Description("Foreign key to tblCourtTypeDocketCode")> _
    Public Overridable Property CourtTypeDocketCodeID() As Integer
        Get
            Return _CourtTypeDocketCodeID
        End Get
        Set(ByVal value As Integer)
            ' Same pattern as the primary key: changing 0 to 12 calls ValueChanged with 0 and 12,
            ' stores 12, then raises CourtTypeDocketCodeIDChanged if not suppressed.
            If _CourtTypeDocketCodeID <> value Then
                ValueChanged("CourtTypeDocketCodeID", _CourtTypeDocketCodeID, value)
                _CourtTypeDocketCodeID = value
                If _bSuppressDirty = False Then
                    RaiseEvent CourtTypeDocketCodeIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region

#Region "CourtTypeFeeID Property"
    ''' <summary>
    ''' Starts at 0 because Integer Nothing is 0, so a new row points at no fee until this is set.
    ''' </summary>
    Protected _CourtTypeFeeID As Integer = Nothing
    <Description("Event fired when the value in the ""CourtTypeFeeID"" property changes."), Category("Field Change Events")> _
    Public Event CourtTypeFeeIDChanged As EventHandler

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Foreign key to tblCourtTypeFee", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtTypeFeeID"), Category("Database Fields"), Description("Foreign key to tblCourtTypeFee")> _
    Public Overridable Property CourtTypeFeeID() As Integer
        Get
            Return _CourtTypeFeeID
        End Get
        Set(ByVal value As Integer)
            ' Setting the same fee ID twice only acts on the first call; the second finds no
            ' difference and returns.
            If _CourtTypeFeeID <> value Then
                ValueChanged("CourtTypeFeeID", _CourtTypeFeeID, value)
                _CourtTypeFeeID = value
                If _bSuppressDirty = False Then
                    RaiseEvent CourtTypeFeeIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region

#Region "CreateDate Property"
    ''' <summary>
    ''' Date Nothing is the default Date value, not a null, so an unset CreateDate compares equal to
    ''' that default.
    ''' </summary>
    Protected _CreateDate As Date = Nothing
    <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), Category("Database Fields"), Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal value As Date)
            ' Date inequality compares the full date and time, so a value that differs only in its
            ' time part still counts as a change.
            If _CreateDate <> value Then
                ValueChanged("CreateDate", _CreateDate, value)
                _CreateDate = value
                If _bSuppressDirty = False Then
                    RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region

#Region "CreateByUserID Property"
    ''' <summary>
    ''' The attribute describes this as a party ID; 0 stands for not yet set.
    ''' </summary>
    Protected _CreateByUserID As Integer = Nothing
    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), Category("Database Fields"), Description("Party ID that created this record")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal value As Integer)
            If _CreateByUserID <> value Then
                ValueChanged("CreateByUserID", _CreateByUserID, value)
                _CreateByUserID = value
                If _bSuppressDirty = False Then
                    RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region

#Region "ModifyDate Property"
    ''' <summary>
    ''' Like CreateDate, this starts at the default Date value rather than a database null.
    ''' </summary>
    Protected _ModifyDate As Date = Nothing
    <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), Category("Database Fields"), Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal value As Date)
            ' Any change in the timestamp, even within the same day, goes through ValueChanged and
            ' raises ModifyDateChanged.
            If _ModifyDate <> value Then
                ValueChanged("ModifyDate", _ModifyDate, value)
                _ModifyDate = value
                If _bSuppressDirty = False Then
                    RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region

#Region "ModifyByUserID Property"
    ''' <summary>
    ''' Starts at 0 and follows the same change rules as CreateByUserID.
    ''' </summary>
    Protected _ModifyByUserID As Integer = Nothing
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), Category("Database Fields"), Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal value As Integer)
            If _ModifyByUserID <> value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, value)
                _ModifyByUserID = value
                If _bSuppressDirty = False Then
                    RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region

#Region "AddToNewCase Property"
    ''' <summary>
    ''' Boolean Nothing is False, so a new row starts with the new-case flag off.
    ''' </summary>
    Protected _AddToNewCase As Boolean = Nothing
    <Description("Event fired when the value in the ""AddToNewCase"" property changes."), Category("Field Change Events")> _
    Public Event AddToNewCaseChanged As EventHandler

    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Use for new case, efiling", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="AddToNewCase"), Category("Database Fields"), Description("Use for new case, efiling")> _
    Public Overridable Property AddToNewCase() As Boolean
        Get
            Return _AddToNewCase
        End Get
        Set(ByVal value As Boolean)
            ' Only a real flip, False to True or True to False, reaches ValueChanged; reassigning
            ' the current value does nothing.
            If _AddToNewCase <> value Then
                ValueChanged("AddToNewCase", _AddToNewCase, value)
                _AddToNewCase = value
                If _bSuppressDirty = False Then
                    RaiseEvent AddToNewCaseChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region

#Region "AddToExistingCase Property"
    ''' <summary>
    ''' Starts False like AddToNewCase; the two flags are stored independently and both may be True
    ''' at once.
    ''' </summary>
    Protected _AddToExistingCase As Boolean = Nothing
    <Description("Event fired when the value in the ""AddToExistingCase"" property changes."), Category("Field Change Events")> _
    Public Event AddToExistingCaseChanged As EventHandler

    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Use for existing case, efiling", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="AddToExistingCase"), Category("Database Fields"), Description("Use for existing case, efiling")> _
    Public Overridable Property AddToExistingCase() As Boolean
        Get
            Return _AddToExistingCase
        End Get
        Set(ByVal value As Boolean)
            ' Turning this flag on passes ("AddToExistingCase", False, True) to ValueChanged
            ' before the field is set.
            If _AddToExistingCase <> value Then
                ValueChanged("AddToExistingCase", _AddToExistingCase, value)
                _AddToExistingCase = value
                If _bSuppressDirty = False Then
                    RaiseEvent AddToExistingCaseChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region

#End Region

#Region "Object Methods"

#End Region

#Region "Object Events"

    ''' <summary>
    ''' The base disposes first, then the stored global is dropped, so a later GlobalClass call
    ''' returns the shared instance.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
