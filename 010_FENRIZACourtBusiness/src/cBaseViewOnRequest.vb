Imports System.Reflection
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports FENRIZA.Court.Constants
Imports ElvaRo

''' <summary>
''' Holds information regarding view on requests for casedockets. - Individual Row 
''' Class for the tblViewOnRequest Table
''' </summary>
''' <remarks></remarks>
<System.Serializable(), _
 FENRIZATableInfo("tblViewOnRequest", _
 "Holds information regarding view on requests for casedockets.", _
 FENRIZATableInfo.eClassType.ClassForGenericFENRIZATable, _
 FENRIZATableInfo.eCollectionOrItem.Item, _
 ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cViewOnRequest", CollectionClassName:="cViewOnRequests", _
 IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
System.ComponentModel.Category("Foreign Parents"), _
System.ComponentModel.Description("Holds information regarding view on requests for casedockets. - Individual Row Class for the tblViewOnRequest Table")> _
Public MustInherit Class cBaseViewOnRequest
    Inherits FENRIZABaseClassItem

    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' The Protected fields are written directly by derived classes. Writing them bypasses the
    ''' length checks, trimming, ValueChanged and the change events that the properties apply.
    ''' </summary>
    Protected _ViewOnRequestID As Integer = 0
    Protected _CaseDocketID As Integer = 0
    ''' <summary>
    ''' Date fields start at Date.MinValue and integer fields at 0 until they are assigned or
    ''' loaded.
    ''' </summary>
    Protected _VORDateRequested As Date = Date.MinValue
    Protected _VORRequestedByUserID As Integer = 0
    ''' <summary>
    ''' String fields start as String.Empty, not Nothing, so the first non-empty assignment
    ''' passes the comparison and length check in the setters.
    ''' </summary>
    Protected _VORRequestedByEmail As String = String.Empty
    Protected _VORIPAddress As String = String.Empty
    Protected _VORDateCompleted As Date = Date.MinValue
    Protected _VORCompleteByUserID As Integer = 0
    Protected _CreateByUserID As Integer = 0
    Protected _CreateDate As Date = Date.MinValue
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Date.MinValue

#Region "Standard Constructor, Properties, And Methods"

    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The constructor stores a cGlobal only when it differs from GlobalsShared. A
            ' field left as Nothing means the shared instance, which is resolved here at each
            ' read.
            If (Not _GlobalClass Is Nothing) Then
                Return _GlobalClass
            End If
            Return GlobalsShared
        End Get
    End Property

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Passing GlobalsShared or Nothing leaves _GlobalClass empty, so GlobalClass later
        ' falls back to GlobalsShared.
        If (Not pGlobal Is Nothing) AndAlso (Not pGlobal Is GlobalsShared) Then
            _GlobalClass = pGlobal
        End If
        ' _DB_ is only assigned when a database other than DataBaseShared is given. Passing
        ' Nothing or the shared database leaves _DB_ as the base constructor set it.
        If (Not pDB Is DataBaseShared) AndAlso (Not pDB Is Nothing) Then _DB_ = pDB
        ' Init is overridable and is called from this constructor. An override in a derived
        ' class therefore runs before that class's own constructor body and its field
        ' initialisers.
        Init()
    End Sub

    Public Sub New()
        MyBase.New()
        ' The parameterless constructor runs the same Init, so both paths start with
        ' _HasChildTable set to False.
        Init()
    End Sub

    Public Overrides Sub Init()
        ' MyBase.Init runs first so that the _HasChildTable value below is not overwritten by
        ' the base initialisation.
        MyBase.Init()
        ' This table is not a parent table to any child rows.
        _HasChildTable = False
    End Sub

    ''' <summary>
    ''' A collection of parent objects that are part of the original collection.
    ''' </summary>
    ''' <remarks>This collection is used to hold a set of objects that were found during the previoius query of the database. The related objects are used often and can be Set
    ''' so that calls to the database are not necessary if (and only if) the related 
    ''' collection has been filled prior to a call to these </remarks>
    <System.ComponentModel.Bindable(False), _
     System.ComponentModel.ListBindable(False), _
     System.ComponentModel.Browsable(False), _
     System.ComponentModel.Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentViewOnRequests() As cViewOnRequests
        Get
            ' CType returns Nothing when ParentCollection is Nothing. It raises an
            ' InvalidCastException when ParentCollection holds a collection of another type.
            Return CType(MyBase.ParentCollection, cViewOnRequests)
        End Get
    End Property

    ''' <summary>
    ''' Overrides the default ID call to get the native ID - in this case the ViewOnRequestID
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Property ID() As Integer
        Get
            ' ID and ViewOnRequestID read and write the same field.
            Return _ViewOnRequestID
        End Get
        Set(ByVal Value As Integer)
            ' This setter writes the field directly, with no ValueChanged call and no
            ' ViewOnRequestIDChanged event. Setting the key through ID is never tracked,
            ' unlike setting it through ViewOnRequestID.
            _ViewOnRequestID = Value
        End Set
    End Property

#End Region

#Region "Events"

    ''' <summary>
    ''' Event fired when the value in the "ViewOnRequestID" property changes.
    ''' </summary>
    ''' <remarks>Primary key/identity for tblViewOnRequest</remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""ViewOnRequestID"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event ViewOnRequestIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "CaseDocketID" property changes.
    ''' </summary>
    ''' <remarks>ID from tblCaseDocket to which this record is related</remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""CaseDocketID"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event CaseDocketIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "VORDateRequested" property changes.
    ''' </summary>
    ''' <remarks>The date the view was requested</remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""VORDateRequested"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event VORDateRequestedChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "VORRequestedByUserID" property changes.
    ''' </summary>
    ''' <remarks>If available, the userid of the requestor</remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""VORRequestedByUserID"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event VORRequestedByUserIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "VORRequestedByEmail" property changes.
    ''' </summary>
    ''' <remarks>The email to alert when the request is completed.</remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""VORRequestedByEmail"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event VORRequestedByEmailChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "VORIPAddress" property changes.
    ''' </summary>
    ''' <remarks>IP Address of the requestor.</remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""VORIPAddress"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event VORIPAddressChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "VORDateCompleted" property changes.
    ''' </summary>
    ''' <remarks>The date the request was completed</remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""VORDateCompleted"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event VORDateCompletedChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "VORCompleteByUserID" property changes.
    ''' </summary>
    ''' <remarks>the userid of the party that completed the request.</remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""VORCompleteByUserID"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event VORCompleteByUserIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "CreateByUserID" property changes.
    ''' </summary>
    ''' <remarks>Party ID that created this record.</remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateByUserIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "CreateDate" property changes.
    ''' </summary>
    ''' <remarks>The date/time this record was created.</remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event CreateDateChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ModifyByUserID" property changes.
    ''' </summary>
    ''' <remarks>Party ID that last modified this record.</remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyByUserIDChanged As EventHandler

    ''' <summary>
    ''' Event fired when the value in the "ModifyDate" property changes.
    ''' </summary>
    ''' <remarks>The last date/time this record was modified.</remarks>
    <System.ComponentModel.Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    <System.ComponentModel.Category("Field Change Events")> _
    Public Event ModifyDateChanged As EventHandler

#End Region

#Region "Properties"
    ''################ Primary Key / Identity ################          
    ''Note: This column is tagged as the single primary key column 
    ''for this table - Therefore, in keeping with the FENRIZA Standards,
    ''the base term "ViewOnRequest" has not been appended to this column

    ''' <summary>
    ''' Primary key/identity for tblViewOnRequest
    ''' </summary>
    ''' 
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, _
     Description:="Primary key/identity for tblViewOnRequest", MaxLength:=4, _
     DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ViewOnRequestID"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("Primary key/identity for tblViewOnRequest")> _
    Public Overridable Property ViewOnRequestID() As Integer
        Get
            Return _ViewOnRequestID
        End Get
        Set(ByVal Value As Integer)
            ' Assigning the value already held records nothing and raises no event.
            If (_ViewOnRequestID <> Value) Then
                ' ValueChanged runs before the field is assigned, so the field still holds the
                ' old value during that call. The event is raised after assignment, so
                ' handlers read the new value.
                ValueChanged("ViewOnRequestID", _ViewOnRequestID, Value)
                _ViewOnRequestID = Value
                ' _bSuppressDirty only silences the per-field event. ValueChanged has already
                ' run, so the change is still recorded while events are suppressed.
                If Not _bSuppressDirty Then
                    RaiseEvent ViewOnRequestIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' ID from tblCaseDocket to which this record is related
    ''' </summary>
    ''' 
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
     Description:="ID from tblCaseDocket to which this record is related", MaxLength:=4, _
     DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseDocketID"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("ID from tblCaseDocket to which this record is related")> _
    Public Overridable Property CaseDocketID() As Integer
        Get
            Return _CaseDocketID
        End Get
        Set(ByVal Value As Integer)
            ' CaseDocketID is the link to tblCaseDocket. A value of 0 is the field default
            ' before it is assigned.
            If (_CaseDocketID <> Value) Then
                ValueChanged("CaseDocketID", _CaseDocketID, Value)
                _CaseDocketID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CaseDocketIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The date the view was requested
    ''' </summary>
    ''' 
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
     Description:="The date the view was requested", MaxLength:=8, _
     DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="VORDateRequested"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("The date the view was requested")> _
    Public Overridable Property VORDateRequested() As DateTime
        Get
            Return _VORDateRequested
        End Get
        Set(ByVal Value As DateTime)
            If (_VORDateRequested <> Value) Then
                ValueChanged("VORDateRequested", _VORDateRequested, Value)
                _VORDateRequested = Value
                If Not _bSuppressDirty Then
                    RaiseEvent VORDateRequestedChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' If available, the userid of the requestor
    ''' </summary>
    ''' 
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
     Description:="If available, the userid of the requestor", MaxLength:=4, _
     DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="VORRequestedByUserID"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("If available, the userid of the requestor")> _
    Public Overridable Property VORRequestedByUserID() As Integer
        Get
            Return _VORRequestedByUserID
        End Get
        Set(ByVal Value As Integer)
            ' This holds 0 when no user ID has been assigned, since the field default is 0.
            If (_VORRequestedByUserID <> Value) Then
                ValueChanged("VORRequestedByUserID", _VORRequestedByUserID, Value)
                _VORRequestedByUserID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent VORRequestedByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The email to alert when the request is completed.
    ''' </summary>
    ''' 
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
     Description:="The email to alert when the request is completed.", MaxLength:=200, _
     DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="VORRequestedByEmail"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("The email to alert when the request is completed.")> _
    Public Overridable Property VORRequestedByEmail() As String
        Get
            Return _VORRequestedByEmail
        End Get
        Set(ByVal Value As String)
            If (_VORRequestedByEmail <> Value) Then
                ' The limit of 200 matches MaxLength in the DBColumn attribute, and the two
                ' must be kept in step. It is checked before trimming, so a 198-character
                ' address with three trailing spaces (201 characters) is rejected even though
                ' it would store as 198.
                If (Value.Length > 200) Then
                    Throw New MaxLengthExceededException(Value, 200, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
                End If
                ' ValueChanged receives the untrimmed value, but the field keeps the trimmed
                ' one. The tracked new value and the stored value can therefore differ by
                ' surrounding whitespace.
                ValueChanged("VORRequestedByEmail", _VORRequestedByEmail, Value)
                _VORRequestedByEmail = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent VORRequestedByEmailChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' IP Address of the requestor.
    ''' </summary>
    ''' 
    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, _
     Description:="IP Address of the requestor.", MaxLength:=100, _
     DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="VORIPAddress"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("IP Address of the requestor.")> _
    Public Overridable Property VORIPAddress() As String
        Get
            Return _VORIPAddress
        End Get
        Set(ByVal Value As String)
            ' Same rules as the email setter. Assigning Nothing over a non-empty value throws
            ' a NullReferenceException. The comparison and the length check both use the
            ' untrimmed value.
            If (_VORIPAddress <> Value) Then
                ' The limit of 100 matches MaxLength in the DBColumn attribute. It applies to
                ' the untrimmed length.
                If (Value.Length > 100) Then
                    Throw New MaxLengthExceededException(Value, 100, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
                End If
                ValueChanged("VORIPAddress", _VORIPAddress, Value)
                ' Only the trimmed value is stored, while ValueChanged above was given the
                ' untrimmed one.
                _VORIPAddress = Value.Trim
                If Not _bSuppressDirty Then
                    RaiseEvent VORIPAddressChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The date the request was completed
    ''' </summary>
    ''' 
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
     Description:="The date the request was completed", MaxLength:=8, _
     DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="VORDateCompleted"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("The date the request was completed")> _
    Public Overridable Property VORDateCompleted() As DateTime
        Get
            Return _VORDateCompleted
        End Get
        Set(ByVal Value As DateTime)
            ' VORDateCompleted keeps Date.MinValue until a value is assigned.
            If (_VORDateCompleted <> Value) Then
                ValueChanged("VORDateCompleted", _VORDateCompleted, Value)
                _VORDateCompleted = Value
                If Not _bSuppressDirty Then
                    RaiseEvent VORDateCompletedChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' the userid of the party that completed the request.
    ''' </summary>
    ''' 
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
     Description:="the userid of the party that completed the request.", MaxLength:=4, _
     DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="VORCompleteByUserID"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("the userid of the party that completed the request.")> _
    Public Overridable Property VORCompleteByUserID() As Integer
        Get
            Return _VORCompleteByUserID
        End Get
        Set(ByVal Value As Integer)
            If (_VORCompleteByUserID <> Value) Then
                ValueChanged("VORCompleteByUserID", _VORCompleteByUserID, Value)
                _VORCompleteByUserID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent VORCompleteByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Party ID that created this record.
    ''' </summary>
    ''' 
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
     Description:="Party ID that created this record.", MaxLength:=4, _
     DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            ' The column default is "((0))", while the field starts at 0 in code, so both
            ' begin at the same value.
            If (_CreateByUserID <> Value) Then
                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The date/time this record was created.
    ''' </summary>
    ''' 
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
     Description:="The date/time this record was created.", MaxLength:=8, _
     DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As DateTime
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As DateTime)
            ' The column default is "(getdate())", but the field starts at Date.MinValue in
            ' code. Any value assigned here is tracked like other fields.
            If (_CreateDate <> Value) Then
                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' Party ID that last modified this record.
    ''' </summary>
    ''' 
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, _
     Description:="Party ID that last modified this record.", MaxLength:=4, _
     DefaultValue:="((0))", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If (_ModifyByUserID <> Value) Then
                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>
    ''' The last date/time this record was modified.
    ''' </summary>
    ''' 
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, _
     Description:="The last date/time this record was modified.", MaxLength:=8, _
     DefaultValue:="(getdate())", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), _
     System.ComponentModel.Category("Database Fields"), _
     System.ComponentModel.Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As DateTime
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As DateTime)
            ' ModifyDate follows the same change rules as CreateDate. Assigning the same date
            ' twice records nothing.
            If (_ModifyDate <> Value) Then
                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not _bSuppressDirty Then
                    RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
                End If
            End If
        End Set
    End Property
#End Region

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base class is disposed first, and _GlobalClass is cleared afterwards. After
        ' Dispose, GlobalClass returns GlobalsShared.
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
