' Represents one row of tblInterestTypeDisbursement as an abstract business item whose fields
' mirror the table's columns, with attributes carrying each column's database metadata.
' Construction chooses the database and global context, then Init runs the base setup and marks
' the row as having no child table. Each column property setter compares the old and new values
' and passes the change to the base ValueChanged routine before storing it. It then raises a
' per-column event unless _bSuppressDirty is set. Dispose runs the base cleanup and then drops the
' private global reference, after which GlobalClass falls back to GlobalsShared.
Imports FENRIZA.SharedRemoting
Imports System.ComponentModel
Imports FENRIZA.SharedRemoting.Attributes
Imports System.Data
Imports System.Data.SqlClient
Imports FENRIZA.SharedRemoting.Interfaces


''' <summary>
''' The table-info attribute describes the row as an item of a data-reference table, with the
''' singular and collection class names it pairs with and flags for audit, modify, admin and
''' global-pointer handling. Serializable lets instances, including these protected fields, be
''' serialized as a whole.
''' </summary>
<Serializable(), _
FENRIZATableInfo("tblInterestTypeDisbursement", "stores information about the disbursements for an interest type", FENRIZATableInfo.eClassType.DataReference, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cInterestTypeDisbursement", CollectionClassName:="cInterestTypeDisbursements", IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False), _
Category("Foreign Parents"), _
Description("stores information about the disbursements for an interest type - Individual Row Class for the tblInterestTypeDisbursement Table")> _
Public MustInherit Class cBaseInterestTypeDisbursement
    Inherits FENRIZABaseClassItem

#Region " Class Variable Definitions "

    'class variables
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' Backing fields for the column properties. The setters below write them only after
    ''' ValueChanged has seen the old value, while the ID property writes the key field directly.
    ''' </summary>
    Protected _InterestTypeDisbursementID As Integer = 0
    Protected _InterestTypeID As Integer = 0
    Protected _DisbursementCode As String = String.Empty
    Protected _MasterGLID As Integer = 0
    ''' <summary>
    ''' Holds a calculation code that is stored as smallint. Nothing in this class checks that it
    ''' falls within the codes listed in the property's description.
    ''' </summary>
    Protected _FeeCalculationType As Short = 0
    Protected _FeePercentage As Decimal = 0
    Protected _FeeBaseAmount As Decimal = 0
    Protected _Active As Boolean = False
    ''' <summary>
    ''' A time-only date literal takes the date 1/1/0001, so every date field starts equal to
    ''' DateTime.MinValue until a setter or load assigns it.
    ''' </summary>
    Protected _StartEffectiveDate As DateTime = #12:00:00 AM#
    Protected _EndEffectiveDate As DateTime = #12:00:00 AM#
    Protected _CreateByUserID As Integer = 0
    Protected _CreateDate As DateTime = #12:00:00 AM#
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As DateTime = #12:00:00 AM#

#End Region

#Region " Class Property Definitions "

    ''' <summary>
    ''' Returns the instance's own global object when one was supplied, and otherwise returns the
    ''' shared one. Instances built with the shared global therefore track whatever GlobalsShared
    ''' holds at the time of the read.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If Not _GlobalClass Is Nothing Then Return _GlobalClass Else Return GlobalsShared
        End Get
    End Property

#End Region

#Region " Class Constructors "

    ''' <summary>
    ''' Builds the item against a given database and global context. The base constructor receives
    ''' pDB first, so base setup is complete before this class stores its own references.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' The global object is stored only when it differs from the shared instance. Passing
        ' GlobalsShared or Nothing leaves _GlobalClass empty, so GlobalClass resolves to
        ' GlobalsShared.
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then _GlobalClass = pGlobal
        ' _DB_ is assigned only for a non-shared, non-null database, so items created with the
        ' shared database keep whatever the base constructor set up.
        If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then _DB_ = pDB
        ' Init runs after both references are settled, so an override of Init can already read
        ' GlobalClass and the chosen database.
        Init()
    End Sub

    ''' <summary>
    ''' The parameterless form leaves the global and database choice entirely to the base class,
    ''' then runs the same Init.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init()
    End Sub

    ''' <summary>
    ''' Base initialization runs first so that its defaults cannot overwrite the child-table flag
    ''' set afterwards.
    ''' </summary>
    Public Overrides Sub Init()
        MyBase.Init()
        ' Marks this row type as having no dependent child table for the base class's processing.
        _HasChildTable = False
    End Sub

#End Region

#Region " Class Parent Property Definitions "

    ''' <summary>
    ''' These attributes hide the parent link from data binding and property grids, so only the
    ''' column properties show up there.
    ''' </summary>
    <Bindable(False), ListBindable(False), Browsable(False), _
     Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentInterestTypeDisbursements() As cInterestTypeDisbursements
        Get
            ' Returns the base class's ParentCollection under the specific collection type name.
            Return ParentCollection
        End Get
    End Property


#End Region

#Region " Class ID and Property Definitions "

    ''' <summary>
    ''' ID and InterestTypeDisbursementID read the same field. Assigning through ID skips both
    ''' ValueChanged and InterestTypeDisbursementIDChanged, so a key set this way is not reported as
    ''' a field change.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _InterestTypeDisbursementID
        End Get
        Set(ByVal Value As Integer)
            _InterestTypeDisbursementID = Value
        End Set
    End Property

    ''' <summary>
    ''' There is one change event per column. Each is raised only after the backing field already
    ''' holds the new value, so a handler that reads the property sees the updated value.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""InterestTypeDisbursementID"" property changes.")> Public Event InterestTypeDisbursementIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""InterestTypeID"" property changes.")> Public Event InterestTypeIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""DisbursementCode"" property changes.")> Public Event DisbursementCodeChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""MasterGLID"" property changes.")> Public Event MasterGLIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""FeeCalculationType"" property changes.")> Public Event FeeCalculationTypeChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""FeePercentage"" property changes.")> Public Event FeePercentageChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""FeeBaseAmount"" property changes.")> Public Event FeeBaseAmountChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""Active"" property changes.")> Public Event ActiveChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""StartEffectiveDate"" property changes.")> Public Event StartEffectiveDateChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""EndEffectiveDate"" property changes.")> Public Event EndEffectiveDateChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CreateByUserID"" property changes.")> Public Event CreateByUserIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""CreateDate"" property changes.")> Public Event CreateDateChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> Public Event ModifyByUserIDChanged As EventHandler
    <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyDate"" property changes.")> Public Event ModifyDateChanged As EventHandler


    ''' <summary>
    ''' The primary-key column. Its setter follows the same compare, report, store and notify
    ''' sequence as every other column.
    ''' </summary>
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="Primary key for tblInterestTypeDisbursement.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="InterestTypeDisbursementID"), _
     Category("Database Fields"), Description("Primary key for tblInterestTypeDisbursement.")> _
    Public Overridable Property InterestTypeDisbursementID() As Integer
        Get
            Return _InterestTypeDisbursementID
        End Get
        Set(ByVal Value As Integer)
            ' An assignment of an equal value returns at once, with no ValueChanged call and no
            ' event.
            If _InterestTypeDisbursementID <> Value Then
                ' ValueChanged is called before the field is overwritten, so it receives the
                ' previous value, for example 0, alongside the new one, for example 42.
                ValueChanged("InterestTypeDisbursementID", _InterestTypeDisbursementID, Value)
                _InterestTypeDisbursementID = Value
                ' Setting _bSuppressDirty only silences the event. The field is still updated, and
                ' ValueChanged has already been called.
                If Not _bSuppressDirty Then
                    RaiseEvent InterestTypeDisbursementIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Stores the related interest type's ID. The attribute marks it as a regular, non-key column.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblInteresttype to which this item is related", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="InterestTypeID"), _
     Category("Database Fields"), Description("ID from tblInteresttype to which this item is related")> _
    Public Overridable Property InterestTypeID() As Integer
        Get
            Return _InterestTypeID
        End Get
        Set(ByVal Value As Integer)
            If _InterestTypeID <> Value Then
                ValueChanged("InterestTypeID", _InterestTypeID, Value)
                _InterestTypeID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent InterestTypeIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="User Defined code", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="DisbursementCode"), _
     Category("Database Fields"), Description("User Defined code")> _
    Public Overridable Property DisbursementCode() As String
        Get
            Return _DisbursementCode
        End Get
        Set(ByVal Value As String)
            ' VB string comparison treats Nothing as an empty string, so assigning Nothing while
            ' the code is empty changes nothing. A value that differs only by surrounding spaces,
            ' such as "FEE " against "FEE", still passes this test, so ValueChanged and the event
            ' run even though the stored text ends up the same.
            If _DisbursementCode <> Value Then
                ' Normalizes Nothing to an empty string so that the length check and Trim below
                ' have a real string to work on.
                If Value Is Nothing Then Value = String.Empty
                ' The limit of 50 matches the varchar(50) column. It is tested before trimming, so
                ' a 51-character value with trailing spaces is rejected even though it would fit
                ' once trimmed.
                If Value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(Value, 50, GetTableName, System.Reflection.MethodBase.GetCurrentMethod.Name)
                ValueChanged("DisbursementCode", _DisbursementCode, Value)
                ' The untrimmed value goes to ValueChanged, but only the trimmed form is stored.
                ' For example, "  AB " is reported as typed and kept as "AB".
                _DisbursementCode = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent DisbursementCodeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Stores the related master GL ID. The setter takes any integer, including 0.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="ID from tblMasterGL to which this record is related", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="MasterGLID"), _
     Category("Database Fields"), Description("ID from tblMasterGL to which this record is related")> _
    Public Overridable Property MasterGLID() As Integer
        Get
            Return _MasterGLID
        End Get
        Set(ByVal Value As Integer)
            If _MasterGLID <> Value Then
                ValueChanged("MasterGLID", _MasterGLID, Value)
                _MasterGLID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent MasterGLIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' The description lists codes 0 through 10 for how the disbursement amount is calculated. The
    ''' setter accepts any Short, so interpreting the code is left to the code that reads it.
    ''' </summary>
    <DBColumn(True, DbType.Int16, PrimaryKey:=False, Description:="Indicates how to calculate the disbursement amount. " & vbCrLf & vbCrLf & "  0 = Flat Fee Add to Total" & vbCrLf & "  1 = Flat Fee Disburse From Total" & vbCrLf & "  2 = % Add to Total" & vbCrLf & "  3 = % Disburse From Total" & vbCrLf & "  4 = Custom Calc Add to Total" & vbCrLf & "  5 = Custom Calc Disburse to Total" & vbCrLf & "  6 = Disburse From BaseFineAmount" & vbCrLf & "  7 = % Disburse From BaseFineAmount" & vbCrLf & "  8 = % of BaseFineAmount Add to Total" & vbCrLf & "  9 = Interest" & vbCrLf & "  10 = Flat Fee Add to Total Based On Count" & vbCrLf & "  ", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, _
        ColumnName:="FeeCalculationType"), _
     Category("Database Fields"), Description("Indicates how to calculate the disbursement amount. " & vbCrLf & vbCrLf & "  0 = Flat Fee Add to Total" & vbCrLf & "  1 = Flat Fee Disburse From Total" & vbCrLf & "  2 = % Add to Total" & vbCrLf & "  3 = % Disburse From Total" & vbCrLf & "  4 = Custom Calc Add to Total" & vbCrLf & "  5 = Custom Calc Disburse to Total" & vbCrLf & "  6 = Disburse From BaseFineAmount" & vbCrLf & "  7 = % Disburse From BaseFineAmount" & vbCrLf & "  8 = % of BaseFineAmount Add to Total" & vbCrLf & "  9 = Interest" & vbCrLf & "  10 = Flat Fee Add to Total Based On Count" & vbCrLf & "  ")> _
    Public Overridable Property FeeCalculationType() As Short
        Get
            Return _FeeCalculationType
        End Get
        Set(ByVal Value As Short)
            If _FeeCalculationType <> Value Then
                ValueChanged("FeeCalculationType", _FeeCalculationType, Value)
                _FeeCalculationType = Value
                If Not _bSuppressDirty Then
                    RaiseEvent FeeCalculationTypeChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Maps to a money column, which holds four decimal places. A rate such as 0.12345 therefore
    ''' cannot round-trip exactly through the database.
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Percentage rate to use when calculating the disbursement amount.", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, _
        ColumnName:="FeePercentage"), _
     Category("Database Fields"), Description("Percentage rate to use when calculating the disbursement amount.")> _
    Public Overridable Property FeePercentage() As Decimal
        Get
            Return _FeePercentage
        End Get
        Set(ByVal Value As Decimal)
            If _FeePercentage <> Value Then
                ValueChanged("FeePercentage", _FeePercentage, Value)
                _FeePercentage = Value
                If Not _bSuppressDirty Then
                    RaiseEvent FeePercentageChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Also a money column, with the same four-decimal storage limit as FeePercentage.
    ''' </summary>
    <DBColumn(True, DbType.Currency, PrimaryKey:=False, Description:="Base amount to use when calculating the disbursement amount.", MaxLength:=8, DefaultValue:="", NativeType:="money", OBTS:=False, _
        ColumnName:="FeeBaseAmount"), _
     Category("Database Fields"), Description("Base amount to use when calculating the disbursement amount.")> _
    Public Overridable Property FeeBaseAmount() As Decimal
        Get
            Return _FeeBaseAmount
        End Get
        Set(ByVal Value As Decimal)
            If _FeeBaseAmount <> Value Then
                ValueChanged("FeeBaseAmount", _FeeBaseAmount, Value)
                _FeeBaseAmount = Value
                If Not _bSuppressDirty Then
                    RaiseEvent FeeBaseAmountChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Stores the active flag. Its field starts as False, so a new item is inactive until it is
    ''' set.
    ''' </summary>
    <DBColumn(True, DbType.Boolean, PrimaryKey:=False, Description:="Flag to indicate whether or not this disbursement is active.", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Active"), _
     Category("Database Fields"), Description("Flag to indicate whether or not this disbursement is active.")> _
    Public Overridable Property Active() As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal Value As Boolean)
            If _Active <> Value Then
                ValueChanged("Active", _Active, Value)
                _Active = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ActiveChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' The setter puts no ordering rule between the start and end dates.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date the disbursement went into effect.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="StartEffectiveDate"), _
     Category("Database Fields"), Description("Date the disbursement went into effect.")> _
    Public Overridable Property StartEffectiveDate() As DateTime
        Get
            Return _StartEffectiveDate
        End Get
        Set(ByVal Value As DateTime)
            If _StartEffectiveDate <> Value Then
                ValueChanged("StartEffectiveDate", _StartEffectiveDate, Value)
                _StartEffectiveDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent StartEffectiveDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Either date may be left at DateTime.MinValue, and no setter here checks it against
    ''' StartEffectiveDate.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="Date the disbursement is no longer in effect.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="EndEffectiveDate"), _
     Category("Database Fields"), Description("Date the disbursement is no longer in effect.")> _
    Public Overridable Property EndEffectiveDate() As DateTime
        Get
            Return _EndEffectiveDate
        End Get
        Set(ByVal Value As DateTime)
            If _EndEffectiveDate <> Value Then
                ValueChanged("EndEffectiveDate", _EndEffectiveDate, Value)
                _EndEffectiveDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent EndEffectiveDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' The attribute records a column default of 0, which matches the field's initial value of 0.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that created this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
     Category("Database Fields"), Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            If _CreateByUserID <> Value Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' The getdate() default is column metadata only. The in-memory field stays DateTime.MinValue
    ''' until it is assigned or loaded.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
     Category("Database Fields"), Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            If _CreateDate <> Value Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Like CreateByUserID, this property records a column default of 0 and changes through the
    ''' standard setter sequence.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="Party ID that last modified this record.", MaxLength:=4, DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
     Category("Database Fields"), Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If _ModifyByUserID <> Value Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Uses the same getdate() metadata as CreateDate, and the setter does not stamp the time
    ''' itself.
    ''' </summary>
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
     Category("Database Fields"), Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            If _ModifyDate <> Value Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Base cleanup runs first, while the global reference is still set.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        ' Clearing the field makes GlobalClass return GlobalsShared after disposal, rather than
        ' the global object supplied at construction.
        _GlobalClass = Nothing
    End Sub

End Class
