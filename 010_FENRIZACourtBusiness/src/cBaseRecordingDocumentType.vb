' Abstract row class for tblRecordingDocumentType that holds a document type code, the
' comma-delimited grantor and grantee case party type lists, an optional extra party with its
' side, and audit fields. The constructors run the base constructor and then Init. Field defaults
' come only from the declarations, because Init here resets just base state and _HasChildTable.
' Every setter runs one sequence: leave on an unchanged value, normalize and length-check strings,
' pass the old and new values to ValueChanged under the column name, store the value (trimmed for
' strings), then raise the field's Changed event unless _bSuppressDirty is set. A global is stored
' only when it is not GlobalsShared, and GlobalClass falls back to GlobalsShared otherwise.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports System.Reflection
''' <summary>
''' Base Class for Individual instance or NEW Row for the TABLE: tblRecordingDocumentType
''' </summary>
''' <remarks></remarks>
<Serializable(), _
FENRIZATableInfo("tblRecordingDocumentType", "Stored recording document type and related party mapping information.", FENRIZATableInfo.eClassType.IndividualTable, FENRIZATableInfo.eCollectionOrItem.Collection, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cRecordingDocumentType", CollectionClassName:="cRecordingDocumentTypes", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False), _
Category("Foreign Parents"), _
Description("Stored recording document type and related party mapping information. - Individual Row Class for the tblRecordingDocumentType Table")> _
Public MustInherit Class cBaseRecordingDocumentType
    Inherits SharedRemoting.FENRIZABaseClassItem
#Region "Class Globals"

    ''' <summary>
    ''' This class does not implement IHaveFENRIZAClassGlobalPointer, so GlobalClass is not
    ''' reachable through that interface, unlike the list class. Only a global other than
    ''' GlobalsShared is stored.
    ''' </summary>
    Protected _GlobalClass As FENRIZA.Court.Business.cGlobal = Nothing

    ''' <summary>
    ''' The getter never returns the stored Nothing; it substitutes GlobalsShared, so callers get a
    ''' global whether or not one was passed in.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As FENRIZA.Court.Business.cGlobal
        Get
            If _GlobalClass IsNot Nothing Then Return _GlobalClass
            Return GlobalsShared 'Use Global Stored Shared Pointer.
        End Get
    End Property

#End Region
    ''' <summary>
    ''' For example, New(db, GlobalsShared) leaves _GlobalClass as Nothing while New(db,
    ''' otherGlobal) stores otherGlobal, and GlobalClass returns the matching instance in both
    ''' cases.
    ''' </summary>
    Public Sub New(ByVal pDB As SharedRemoting.FENRIZADataBase, ByVal pGlobal As FENRIZA.Court.Business.cGlobal)
        MyBase.New(pDB)
        'Verify and Assign Global.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot CourtDataLayer.GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' Tie into TSQL Utility, Verify the Assignment is Correct.
        If Me.DBUtility IsNot pDB AndAlso pDB IsNot Nothing Then _DB_ = pDB
        ' cRecordingDocumentType overrides Init, so that override runs here, inside the base
        ' constructor, before any subclass field initializers or constructor body.
        Init() 'Init Data.
    End Sub
    ''' <summary>
    ''' With no arguments, no database or global is passed on, so GlobalClass returns GlobalsShared.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Init() 'Init Data.
    End Sub

#Region "Object Specific Variables - Internal Variables for all DB Fields"

    ''' <summary>
    ''' A new row starts from these initializers: ID 0, empty code and party type lists,
    ''' IncludePartyID 0, IncludePartyType 0, zero user IDs and Date Nothing (DateTime.MinValue) for
    ''' both audit dates.
    ''' </summary>
    Protected _RecordingDocumentTypeID As Integer = 0
    Protected _RecordingDocumentTypeCode As String = String.Empty
    Protected _GrantorCasePartyTypes As String = String.Empty
    Protected _GranteeCasePartyTypes As String = String.Empty
    Protected _IncludePartyID As Integer = 0
    ''' <summary>
    ''' Per the column description, 0 means Grantor and 1 means Grantee, so a new row starts on the
    ''' Grantor side.
    ''' </summary>
    Protected _IncludePartyType As Integer = 0
    Protected _CreateByUserID As Integer = 0
    Protected _CreateDate As Date = Nothing
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Nothing

#End Region
    ''' <summary>
    ''' Initialize Class
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Sub Init()
        ' Init here does not assign the data fields, so calling it again after edits keeps the
        ' current code, lists and IDs and resets only base state and _HasChildTable.
        MyBase.Init()

        '==Put all Init Code Here, that need not be called more than once.
        _HasChildTable = False

    End Sub 'Init


#Region "Parent Collection Item Convenience Function."
    ''' <summary>
    ''' Returns the Parent Collection of this line item IF the parent exists.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Bindable(False), ListBindable(False), Browsable(False), Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentRecordingDocumentTypes() As cRecordingDocumentTypes
        Get
            ' DirectCast returns Nothing when the item has no parent collection, and throws
            ' InvalidCastException if the parent is not a cRecordingDocumentTypes.
            Return DirectCast(Me.ParentCollection, cRecordingDocumentTypes)
        End Get
    End Property
#End Region

#Region "Virtual _ID - Primary Key."
    ''' <summary>
    ''' ID shares the RecordingDocumentTypeID field, but its setter writes directly, without
    ''' ValueChanged or the RecordingDocumentTypeIDChanged event.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _RecordingDocumentTypeID  ' Same as Me.RecordingDocumentTypeID
        End Get
        Set(ByVal Value As Integer)
            _RecordingDocumentTypeID = Value
        End Set
    End Property
#End Region
#Region "FieldProperty Variables"
#Region "RecordingDocumentTypeID - FieldProperty Variable"
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="The primary key for this RecordingDocumentType record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="RecordingDocumentTypeID"), Category("Database Fields"), Description("The primary key for this RecordingDocumentType record.")> _
    Public Overridable Property RecordingDocumentTypeID() As Integer
        Get
            Return _RecordingDocumentTypeID
        End Get
        Set(value As Integer)
            ' Leaving early on an equal value keeps ValueChanged and the event from firing when an
            ' assignment changes nothing.
            If _RecordingDocumentTypeID = value Then Exit Property
            ' The column name passed here is the same text as ColumnName in the attribute above.
            ValueChanged("RecordingDocumentTypeID", _RecordingDocumentTypeID, value)
            _RecordingDocumentTypeID = value
            If Not _bSuppressDirty Then RaiseEvent RecordingDocumentTypeIDChanged(Me, System.EventArgs.Empty)
        End Set
    End Property
#End Region
#Region "RecordingDocumentTypeCode - FieldProperty Variable"
    ''' <summary>
    ''' Recording Document Type Code for electronic Recording
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks> </remarks>

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Recording Document Type Code for electronic Recording", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="RecordingDocumentTypeCode"), Category("Database Fields"), Description("Recording Document Type Code for electronic Recording")> _
    Public Overridable Property RecordingDocumentTypeCode() As String
        Get
            Return _RecordingDocumentTypeCode
        End Get
        Set(value As String)
            ' Nothing and empty compare equal in VB, so assigning Nothing to an empty code exits
            ' here before normalization.
            If _RecordingDocumentTypeCode = value Then Exit Property
            If value Is Nothing Then value = String.Empty
            ' The limit equals the attribute's MaxLength of 50 and is checked on the untrimmed
            ' value, so leading and trailing spaces count toward it. A throw here leaves the field
            ' and events untouched.
            If value.Length > 50 Then Throw New ElvaRo.MaxLengthExceededException(value, 50, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
            ' ValueChanged receives the old value before the field is overwritten.
            ValueChanged("RecordingDocumentTypeCode", _RecordingDocumentTypeCode, value)
            ' Only the trimmed text is stored, so setting " ABC " and reading the property back
            ' gives "ABC".
            _RecordingDocumentTypeCode = value.Trim 'FieldProperty Trim
            If Not _bSuppressDirty Then RaiseEvent RecordingDocumentTypeCodeChanged(Me, System.EventArgs.Empty)
        End Set
    End Property
#End Region
#Region "GrantorCasePartyTypes - FieldProperty Variable"
    ''' <summary>
    ''' A comma-delimited list of case party types to reflect as Grantors when submitting recordings of this type.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks> </remarks>

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="A comma-delimited list of case party types to reflect as Grantors when submitting recordings of this type.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="GrantorCasePartyTypes"), Category("Database Fields"), Description("A comma-delimited list of case party types to reflect as Grantors when submitting recordings of this type.")> _
    Public Overridable Property GrantorCasePartyTypes() As String
        Get
            ' The list is held as a single string, and nothing here splits or checks the
            ' comma-delimited entries.
            Return _GrantorCasePartyTypes
        End Get
        Set(value As String)
            If _GrantorCasePartyTypes = value Then Exit Property
            If value Is Nothing Then value = String.Empty
            ' The limit of 255 matches the attribute's MaxLength. A 256-character list throws
            ' MaxLengthExceededException before ValueChanged or any assignment runs.
            If value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(value, 255, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
            ValueChanged("GrantorCasePartyTypes", _GrantorCasePartyTypes, value)
            ' Trim removes only the outer spaces, so " 1,2, 3 " is stored as "1,2, 3" with the
            ' inner space kept.
            _GrantorCasePartyTypes = value.Trim 'FieldProperty Trim
            If Not _bSuppressDirty Then RaiseEvent GrantorCasePartyTypesChanged(Me, System.EventArgs.Empty)
        End Set
    End Property
#End Region
#Region "GranteeCasePartyTypes - FieldProperty Variable"
    ''' <summary>
    ''' A comma-delimited list of case party types to reflect as Grantees when submitting recordings of this type.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks> </remarks>

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="A comma-delimited list of case party types to reflect as Grantees when submitting recordings of this type.", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="GranteeCasePartyTypes"), Category("Database Fields"), Description("A comma-delimited list of case party types to reflect as Grantees when submitting recordings of this type.")> _
    Public Overridable Property GranteeCasePartyTypes() As String
        Get
            ' The grantee list follows the same rules as the grantor list: an untrimmed equality
            ' check, Nothing becoming empty, a 255-character limit, then a trimmed store.
            Return _GranteeCasePartyTypes
        End Get
        Set(value As String)
            If _GranteeCasePartyTypes = value Then Exit Property
            If value Is Nothing Then value = String.Empty
            ' Because the check runs before Trim, a list of 250 characters padded with 6 spaces
            ' (256 in total) throws even though only 250 would be stored.
            If value.Length > 255 Then Throw New ElvaRo.MaxLengthExceededException(value, 255, Me.GetTableName, MethodBase.GetCurrentMethod.Name)
            ValueChanged("GranteeCasePartyTypes", _GranteeCasePartyTypes, value)
            _GranteeCasePartyTypes = value.Trim 'FieldProperty Trim
            If Not _bSuppressDirty Then RaiseEvent GranteeCasePartyTypesChanged(Me, System.EventArgs.Empty)
        End Set
    End Property
#End Region
#Region "IncludePartyID - FieldProperty Variable"
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="An additional party that can be included on recordings.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="IncludePartyID"), Category("Database Fields"), Description("An additional party that can be included on recordings.")> _
    Public Overridable Property IncludePartyID() As Integer
        Get
            Return _IncludePartyID
        End Get
        Set(value As Integer)
            ' Any Integer, including 0, is stored as given, and only a repeat of the current value
            ' is skipped.
            If _IncludePartyID = value Then Exit Property
            ValueChanged("IncludePartyID", _IncludePartyID, value)
            _IncludePartyID = value
            If Not _bSuppressDirty Then RaiseEvent IncludePartyIDChanged(Me, System.EventArgs.Empty)
        End Set
    End Property
#End Region
#Region "IncludePartyType - FieldProperty Variable"
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The recording type to use for the additional Include Party. 0 = Grantor, 1 = Grantee.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="IncludePartyType"), Category("Database Fields"), Description("The recording type to use for the additional Include Party. 0 = Grantor, 1 = Grantee.")> _
    Public Overridable Property IncludePartyType() As Integer
        Get
            Return _IncludePartyType
        End Get
        Set(value As Integer)
            ' Values other than 0 and 1 are stored as given, because the setter checks only for an
            ' unchanged value.
            If _IncludePartyType = value Then Exit Property
            ValueChanged("IncludePartyType", _IncludePartyType, value)
            _IncludePartyType = value
            If Not _bSuppressDirty Then RaiseEvent IncludePartyTypeChanged(Me, System.EventArgs.Empty)
        End Set
    End Property
#End Region
#Region "CreateByUserID - FieldProperty Variable"
    ''' <summary>
    ''' The audit columns go through the same ValueChanged and event sequence as the data fields
    ''' when set through these properties.
    ''' </summary>
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The user that created this record.", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID"), Category("Database Fields"), Description("The user that created this record.")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(value As Integer)
            If _CreateByUserID = value Then Exit Property
            ValueChanged("CreateByUserID", _CreateByUserID, value)
            _CreateByUserID = value
            If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, System.EventArgs.Empty)
        End Set
    End Property
#End Region
#Region "CreateDate - FieldProperty Variable"
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The date/time this record was created.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate"), Category("Database Fields"), Description("The date/time this record was created.")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(value As Date)
            ' On a new row, assigning Nothing matches the default DateTime.MinValue and exits
            ' without recording a change.
            If _CreateDate = value Then Exit Property
            ValueChanged("CreateDate", _CreateDate, value)
            _CreateDate = value
            If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, System.EventArgs.Empty)
        End Set
    End Property
#End Region
#Region "ModifyByUserID - FieldProperty Variable"
    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="The last user to modify this record. ", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID"), Category("Database Fields"), Description("The last user to modify this record. ")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(value As Integer)
            If _ModifyByUserID = value Then Exit Property
            ValueChanged("ModifyByUserID", _ModifyByUserID, value)
            _ModifyByUserID = value
            If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
        End Set
    End Property
#End Region
#Region "ModifyDate - FieldProperty Variable"
    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="The last date/time this record was modified.", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate"), Category("Database Fields"), Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(value As Date)
            ' Date equality compares full date and time values, so a value that differs only in
            ' its time part still counts as a change.
            If _ModifyDate = value Then Exit Property
            ValueChanged("ModifyDate", _ModifyDate, value)
            _ModifyDate = value
            If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
        End Set
    End Property
#End Region

#End Region

#Region "Events - FieldChanged"
#Region "RecordingDocumentTypeID - FieldProperty FieldEvent Changed"
    ''' <summary>
    ''' Each Changed event is raised with Me as sender and EventArgs.Empty, after the new value is
    ''' stored, so handlers that read the property see the updated value.
    ''' </summary>
    <Category("Field Change Events"), Description("Event fired when the value in the ""RecordingDocumentTypeID"" property changes.")> _
    Public Event RecordingDocumentTypeIDChanged As EventHandler
#End Region
#Region "RecordingDocumentTypeCode - FieldProperty FieldEvent Changed"
    <Category("Field Change Events"), Description("Event fired when the value in the ""RecordingDocumentTypeCode"" property changes.")> _
    Public Event RecordingDocumentTypeCodeChanged As EventHandler
#End Region
#Region "GrantorCasePartyTypes - FieldProperty FieldEvent Changed"
    <Category("Field Change Events"), Description("Event fired when the value in the ""GrantorCasePartyTypes"" property changes.")> _
    Public Event GrantorCasePartyTypesChanged As EventHandler
#End Region
#Region "GranteeCasePartyTypes - FieldProperty FieldEvent Changed"
    <Category("Field Change Events"), Description("Event fired when the value in the ""GranteeCasePartyTypes"" property changes.")> _
    Public Event GranteeCasePartyTypesChanged As EventHandler
#End Region
#Region "IncludePartyID - FieldProperty FieldEvent Changed"
    <Category("Field Change Events"), Description("Event fired when the value in the ""IncludePartyID"" property changes.")> _
    Public Event IncludePartyIDChanged As EventHandler
#End Region
#Region "IncludePartyType - FieldProperty FieldEvent Changed"
    <Category("Field Change Events"), Description("Event fired when the value in the ""IncludePartyType"" property changes.")> _
    Public Event IncludePartyTypeChanged As EventHandler
#End Region
#Region "CreateByUserID - FieldProperty FieldEvent Changed"
    <Category("Field Change Events"), Description("Event fired when the value in the ""CreateByUserID"" property changes.")> _
    Public Event CreateByUserIDChanged As EventHandler
#End Region
#Region "CreateDate - FieldProperty FieldEvent Changed"
    <Category("Field Change Events"), Description("Event fired when the value in the ""CreateDate"" property changes.")> _
    Public Event CreateDateChanged As EventHandler
#End Region
#Region "ModifyByUserID - FieldProperty FieldEvent Changed"
    <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyByUserID"" property changes.")> _
    Public Event ModifyByUserIDChanged As EventHandler
#End Region
#Region "ModifyDate - FieldProperty FieldEvent Changed"
    <Category("Field Change Events"), Description("Event fired when the value in the ""ModifyDate"" property changes.")> _
    Public Event ModifyDateChanged As EventHandler
#End Region

#End Region

#Region " IDisposable Support "

    ''' <summary>
    ''' Base disposal runs first, and clearing _GlobalClass afterwards means GlobalClass on a
    ''' disposed object returns GlobalsShared.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

#End Region

End Class
