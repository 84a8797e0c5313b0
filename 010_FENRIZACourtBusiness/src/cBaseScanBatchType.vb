' Represents one row of tblScanBatchType as a MustInherit base for cScanBatchType, with one
' property per column. Each column setter skips equal values, checks string lengths, reports the
' old and new value to the inherited ValueChanged, stores the value (trimmed for strings) and
' raises the matching Changed event unless _bSuppressDirty is set. The constructors keep a
' database and cGlobal only when they differ from the shared CourtDataLayer instances, then run
' Init. GlobalClass falls back to the shared globals whenever no private instance is held,
' including after Dispose.
Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo
Imports ElvaRo.Common.Text
Imports System.Reflection

<FENRIZATableInfo("tblScanBatchType", "Holds data about Batch Types for a county.", _
FENRIZATableInfo.eClassType.TYPE, FENRIZATableInfo.eCollectionOrItem.ITEM, _
ExcludeAudit:=False, ExcludeModify:=False, _
SingleClassName:="cScanBatchType", CollectionClassName:="cScanBatchTypes", _
IsAdminClass:=True, HasGlobalPointer:=True, IsSettingsClass:=False)> _
<Serializable()> _
<Category("Foreign Parents")> _
<Description("Holds data about Batch Types for a county. - Individual Row Class for the tblScanBatchType Table")> _
Public MustInherit Class cBaseScanBatchType
    Inherits FENRIZABaseClassItem

#Region "Class Level Variables"
    ''' <summary>
    ''' Set only when the constructor receives a cGlobal other than the shared one. Nothing here
    ''' means GlobalClass answers with CourtDataLayer.GlobalsShared, so callers never see Nothing
    ''' from that property.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' Shared backing store for both ScanBatchTypeID and the ID override, so the two always read
    ''' the same value. It stays 0 until a key is loaded or assigned.
    ''' </summary>
    Protected _ScanBatchTypeID As Integer = 0
    ''' <summary>
    ''' String fields start empty rather than Nothing. VB string comparison treats Nothing as equal
    ''' to an empty string, so assigning Nothing to a field that is still empty counts as no change
    ''' and the setter does nothing.
    ''' </summary>
    Protected _ScanBatchTypeCode As String = String.Empty
    Protected _ScanBatchTypeDescription As String = String.Empty
    Protected _RightName As String = String.Empty
    Protected _DocketsOnly As Boolean = False
    Protected _ScanImagesToDocketsOnlyBatch As Boolean = False
    Protected _EnableTimeStamp As Boolean = False
    Protected _CreateByUserID As Integer = 0
    ''' <summary>
    ''' A Date set to Nothing holds Date.MinValue, not a null. The setters compare against that
    ''' value like any other date, so assigning Date.MinValue to an unset date raises nothing.
    ''' </summary>
    Protected _CreateDate As Date = Nothing
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Nothing
    Protected _DocketCodeGroup As String = String.Empty

#End Region

#Region "Public Events"

    ''' <summary>
    ''' Each Changed event is raised only after its field already holds the new value, so handlers
    ''' reading the property see the update. It is not raised when the value is unchanged or
    ''' _bSuppressDirty is True.
    ''' </summary>
    <Description("Event fired when the value in the ""ScanBatchTypeID"" property changes."), _
    Category("Field Change Events")> Public Event ScanBatchTypeIDChanged As EventHandler
    <Description("Event fired when the value in the ""ScanBatchTypeCode"" property changes."), _
    Category("Field Change Events")> Public Event ScanBatchTypeCodeChanged As EventHandler
    <Description("Event fired when the value in the ""ScanBatchTypeDescription"" property changes."), _
    Category("Field Change Events")> Public Event ScanBatchTypeDescriptionChanged As EventHandler
    <Description("Event fired when the value in the ""RightName"" property changes."), _
    Category("Field Change Events")> Public Event RightNameChanged As EventHandler
    <Description("Event fired when the value in the ""DocketsOnly"" property changes."), _
    Category("Field Change Events")> Public Event DocketsOnlyChanged As EventHandler
    <Description("Event fired when the value in the ""ScanImagesToDocketsOnlyBatch"" property changes."), _
    Category("Field Change Events")> Public Event ScanImagesToDocketsOnlyBatchChanged As EventHandler
    <Description("Event fired when the value in the ""EnableTimeStamp"" property changes."), _
    Category("Field Change Events")> Public Event EnableTimeStampChanged As EventHandler
    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), _
    Category("Field Change Events")> Public Event CreateByUserIDChanged As EventHandler
    <Description("Event fired when the value in the ""CreateDate"" property changes."), _
    Category("Field Change Events")> Public Event CreateDateChanged As EventHandler
    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), _
    Category("Field Change Events")> Public Event ModifyByUserIDChanged As EventHandler
    <Description("Event fired when the value in the ""ModifyDate"" property changes."), _
    Category("Field Change Events")> Public Event ModifyDateChanged As EventHandler
    <Description("Event fired when the value in the ""DocketCodeGroup"" property changes."), _
    Category("Field Change Events")> Public Event DocketCodeGroupChanged As EventHandler

#End Region

#Region "Public Properties"
    Public Overloads ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The private instance wins whenever one was supplied. Otherwise every call reads
            ' CourtDataLayer.GlobalsShared fresh, so a row built without its own globals follows
            ' whatever the shared instance currently is.
            If _GlobalClass IsNot Nothing Then Return _GlobalClass Else Return CourtDataLayer.GlobalsShared
        End Get
    End Property

    <Bindable(False)> _
    <ListBindable(False)> _
    <Browsable(False)> _
    <Description("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentScanBatchTypes() As cScanBatchTypes
        Get
            ' DirectCast returns Nothing when the row has no parent collection. It throws
            ' InvalidCastException if the parent is some collection other than cScanBatchTypes.
            Return DirectCast(Me.ParentCollection, cScanBatchTypes)
        End Get
    End Property

    Public Overrides Property ID() As Integer
        Get
            ' ID exposes the primary key through the base-class contract and reads the same field
            ' as ScanBatchTypeID.
            Return _ScanBatchTypeID
        End Get
        Set(ByVal Value As Integer)
            ' Unlike the ScanBatchTypeID setter, this writes the field directly, with no equality
            ' check, no ValueChanged call and no ScanBatchTypeIDChanged event.
            _ScanBatchTypeID = Value
        End Set
    End Property

#End Region

#Region "Constructors/Destructors"
    ''' <summary>
    ''' The base constructor receives pDB first, and the checks below decide what this row keeps
    ''' beyond that. Init runs last, after the database and globals are settled.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        ' Passing Nothing or the shared globals leaves _GlobalClass as Nothing, so GlobalClass
        ' resolves to the shared instance. For example, passing CourtDataLayer.GlobalsShared
        ' stores nothing, while passing a separate cGlobal stores that object.
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is CourtDataLayer.GlobalsShared Then _GlobalClass = pGlobal

        ' The shared database and Nothing are both skipped, so _DB_ is reassigned here only for a
        ' distinct, non-null connection object.
        If Not pDB Is CourtDataLayer.DataBaseShared Then
            If Not pDB Is Nothing Then MyBase._DB_ = pDB
        End If

        ' Init is Overridable, so an override in a derived class runs here even though the
        ' constructor is declared in this base class.
        Call Init()
    End Sub

    ''' <summary>
    ''' Builds a row with no explicit database or globals. GlobalClass therefore always resolves to
    ''' the shared cGlobal, and the database is whatever the parameterless base constructor sets up.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        Call Init()
    End Sub

    Public Overrides Sub Init()
        ' The base Init runs before the flag below, so this class's value for _HasChildTable is
        ' the one that stays in place.
        MyBase.Init()

        ' Records that tblScanBatchType rows have no child table for the base class to handle.
        _HasChildTable = False
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base disposal runs first, while _GlobalClass is still set.
        MyBase.Dispose(disposing)
        ' Clearing the reference makes GlobalClass fall back to the shared globals from here on.
        _GlobalClass = Nothing
    End Sub
#End Region

#Region "Column Properties"
    <DBColumnAttribute(False, _
                        DbType.Int32, _
                        PrimaryKey:=True, _
                        Description:="Primary Key for the table", _
                        MaxLength:=4, _
                        DefaultValue:="", _
                        NativeType:="int", _
                        OBTS:=False, ColumnName:="ScanBatchTypeID")> _
    <Category("Database Fields")> _
    <Description("Primary Key for the table")> _
    Public Overridable Property ScanBatchTypeID() As Integer
        Get
            Return _ScanBatchTypeID
        End Get
        Set(ByVal Value As Integer)
            ' Equal values return at once, so reassigning the current key neither reports a change
            ' nor raises an event.
            If _ScanBatchTypeID <> Value Then

                ' ValueChanged is called before the field is written, so it receives the old value
                ' from the field and the new one from the argument. It is called even when
                ' _bSuppressDirty is True; that flag only gates the event below.
                Me.ValueChanged("ScanBatchTypeID", _ScanBatchTypeID, Value)

                _ScanBatchTypeID = Value
                ' _bSuppressDirty silences only the Changed event. The field update and the
                ' ValueChanged report above still happen.
                If Not _bSuppressDirty Then RaiseEvent ScanBatchTypeIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <DBColumnAttribute(True, _
                        DbType.AnsiString, _
                        PrimaryKey:=False, _
                        Description:="Code", _
                        MaxLength:=50, _
                        DefaultValue:="", _
                        NativeType:="varchar", _
                        OBTS:=False, ColumnName:="ScanBatchTypeCode")> _
    <Category("Database Fields")> _
    <Description("Code")> _
    Public Overridable Property ScanBatchTypeCode() As String
        Get
            Return _ScanBatchTypeCode
        End Get
        Set(ByVal Value As String)
            ' The comparison and the length check both use the untrimmed argument. With the field
            ' holding "ABC", assigning "ABC " counts as a change: ValueChanged receives "ABC ",
            ' the field stays "ABC", and the event is raised.
            If _ScanBatchTypeCode <> Value Then
                ' The limit of 50 matches the varchar(50) MaxLength in the attribute. A
                ' 51-character value throws before any state changes, so the field and
                ' ValueChanged see nothing.
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, MethodInfo.GetCurrentMethod.Name)
                End If

                Me.ValueChanged("ScanBatchTypeCode", _ScanBatchTypeCode, Value)

                ' Trimming happens after the length check, so "  ABC  " passes the 50-character
                ' check at length 7 and is stored as "ABC".
                _ScanBatchTypeCode = Value.Trim

                If Not _bSuppressDirty Then RaiseEvent ScanBatchTypeCodeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <DBColumnAttribute(True, _
                        DbType.AnsiString, _
                        PrimaryKey:=False, _
                        Description:="Description", _
                        MaxLength:=500, _
                        DefaultValue:="", _
                        NativeType:="varchar", _
                        OBTS:=False, ColumnName:="ScanBatchTypeDescription")> _
    <Category("Database Fields")> _
    <Description("Description")> _
    Public Overridable Property ScanBatchTypeDescription() As String
        Get
            Return _ScanBatchTypeDescription
        End Get
        Set(ByVal Value As String)
            ' This follows the same compare, check, report, trim and raise steps as
            ' ScanBatchTypeCode, but with the 500-character limit of this varchar(500) column.
            If _ScanBatchTypeDescription <> Value Then
                If Value.Length > 500 Then
                    Throw New MaxLengthExceededException(Value, 500, Me.GetTableName, MethodInfo.GetCurrentMethod.Name)
                End If

                Me.ValueChanged("ScanBatchTypeDescription", _ScanBatchTypeDescription, Value)

                _ScanBatchTypeDescription = Value.Trim

                If Not _bSuppressDirty Then RaiseEvent ScanBatchTypeDescriptionChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <DBColumnAttribute(True, _
                        DbType.AnsiString, _
                        PrimaryKey:=False, _
                        Description:="RightName from tblRight that a user needs to have access to in order to use this batch type.", _
                        MaxLength:=50, _
                        DefaultValue:="", _
                        NativeType:="varchar", _
                        OBTS:=False, ColumnName:="RightName")> _
    <Category("Database Fields")> _
    <Description("RightName from tblRight that a user needs to have access to in order to use this batch type.")> _
    Public Overridable Property RightName() As String
        Get
            Return _RightName
        End Get
        Set(ByVal Value As String)
            ' This applies the same 50-character check and trimming as ScanBatchTypeCode. Only the
            ' stored name is kept here, and this class does not look it up against any table.
            If _RightName <> Value Then
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, MethodInfo.GetCurrentMethod.Name)
                End If

                Me.ValueChanged("RightName", _RightName, Value)

                _RightName = Value.Trim

                If Not _bSuppressDirty Then RaiseEvent RightNameChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <DBColumnAttribute(True, _
                        DbType.Boolean, _
                        PrimaryKey:=False, _
                        Description:="Flag to indicate whether or not this batch type is for docketing only.", _
                        MaxLength:=1, _
                        DefaultValue:="((0))", _
                        NativeType:="bit", _
                        OBTS:=False, ColumnName:="DocketsOnly")> _
    <Category("Database Fields")> _
    <Description("Flag to indicate whether or not this batch type is for docketing only.")> _
    Public Overridable Property DocketsOnly() As Boolean
        Get
            Return _DocketsOnly
        End Get
        Set(ByVal Value As Boolean)
            ' Boolean columns have no length or trim step. An actual flip, such as False to True,
            ' is reported and raised, while reassigning the same value does nothing.
            If _DocketsOnly <> Value Then

                Me.ValueChanged("DocketsOnly", _DocketsOnly, Value)

                _DocketsOnly = Value
                If Not _bSuppressDirty Then RaiseEvent DocketsOnlyChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <DBColumnAttribute(True, _
                        DbType.Boolean, _
                        PrimaryKey:=False, _
                        Description:="Flag To indicate whether or not this batch is used to scan images to a DocketsOnly batch.", _
                        MaxLength:=1, _
                        DefaultValue:="((0))", _
                        NativeType:="bit", _
                        OBTS:=False, ColumnName:="ScanImagesToDocketsOnlyBatch")> _
    <Category("Database Fields")> _
    <Description("Flag To indicate whether or not this batch is used to scan images to a DocketsOnly batch.")> _
    Public Overridable Property ScanImagesToDocketsOnlyBatch() As Boolean
        Get
            Return _ScanImagesToDocketsOnlyBatch
        End Get
        Set(ByVal Value As Boolean)
            If _ScanImagesToDocketsOnlyBatch <> Value Then

                Me.ValueChanged("ScanImagesToDocketsOnlyBatch", _ScanImagesToDocketsOnlyBatch, Value)

                _ScanImagesToDocketsOnlyBatch = Value
                If Not _bSuppressDirty Then RaiseEvent ScanImagesToDocketsOnlyBatchChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <DBColumnAttribute(True, _
                        DbType.Boolean, _
                        PrimaryKey:=False, _
                        Description:="Flag to indicate whether or not to apply time stamp in this batch type.  If the global setting CentralScanImprint = False, then this setting is rendered impotent.  If the global setting CentralScanImprint = True, then this setting will override the User Preference EnableTimeStamp.", _
                        MaxLength:=1, _
                        DefaultValue:="((0))", _
                        NativeType:="bit", _
                        OBTS:=False, ColumnName:="EnableTimeStamp")> _
    <Category("Database Fields")> _
    <Description("Flag to indicate whether or not to apply time stamp in this batch type.  If the global setting CentralScanImprint = False, then this setting is rendered impotent.  If the global setting CentralScanImprint = True, then this setting will override the User Preference EnableTimeStamp.")> _
    Public Overridable Property EnableTimeStamp() As Boolean
        Get
            Return _EnableTimeStamp
        End Get
        Set(ByVal Value As Boolean)
            ' The attribute text ties this flag to CentralScanImprint and user preferences, but
            ' this setter only stores the bit and notifies. No rule involving those settings is
            ' applied here.
            If _EnableTimeStamp <> Value Then

                Me.ValueChanged("EnableTimeStamp", _EnableTimeStamp, Value)

                _EnableTimeStamp = Value
                If Not _bSuppressDirty Then RaiseEvent EnableTimeStampChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <DBColumnAttribute(True, _
                        DbType.Int32, _
                        PrimaryKey:=False, _
                        Description:="Party ID that created this record.", _
                        MaxLength:=4, _
                        DefaultValue:="((0))", _
                        NativeType:="int", _
                        OBTS:=False, ColumnName:="CreateByUserID")> _
    <Category("Database Fields")> _
    <Description("Party ID that created this record.")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get
        Set(ByVal Value As Integer)
            ' Audit user IDs go through the same change tracking as every other column. Setting
            ' them therefore also calls ValueChanged and raises CreateByUserIDChanged or
            ' ModifyByUserIDChanged.
            If _CreateByUserID <> Value Then

                Me.ValueChanged("CreateByUserID", _CreateByUserID, Value)

                _CreateByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <DBColumnAttribute(True, _
                        DbType.DateTime, _
                        PrimaryKey:=False, _
                        Description:="Date and Time of Record Creation", _
                        MaxLength:=8, _
                        DefaultValue:="(getdate())", _
                        NativeType:="datetime", _
                        OBTS:=False, ColumnName:="CreateDate")> _
    <Category("Database Fields")> _
    <Description("Date and Time of Record Creation")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get
        Set(ByVal Value As Date)
            ' Date comparison uses the full date-and-time value. A value differing only in its
            ' time part still counts as a change.
            If _CreateDate <> Value Then

                Me.ValueChanged("CreateDate", _CreateDate, Value)

                _CreateDate = Value
                If Not _bSuppressDirty Then RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <DBColumnAttribute(True, _
                        DbType.Int32, _
                        PrimaryKey:=False, _
                        Description:="Party ID that last modified this record.", _
                        MaxLength:=4, _
                        DefaultValue:="((0))", _
                        NativeType:="int", _
                        OBTS:=False, ColumnName:="ModifyByUserID")> _
    <Category("Database Fields")> _
    <Description("Party ID that last modified this record.")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            If _ModifyByUserID <> Value Then

                Me.ValueChanged("ModifyByUserID", _ModifyByUserID, Value)

                _ModifyByUserID = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <DBColumnAttribute(True, _
                        DbType.DateTime, _
                        PrimaryKey:=False, _
                        Description:="The last date/time this record was modified.", _
                        MaxLength:=8, _
                        DefaultValue:="", _
                        NativeType:="datetime", _
                        OBTS:=False, ColumnName:="ModifyDate")> _
    <Category("Database Fields")> _
    <Description("The last date/time this record was modified.")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            ' This setter only stores a value and notifies. Nothing in this class stamps
            ' ModifyDate or ModifyByUserID automatically when other columns change.
            If _ModifyDate <> Value Then

                Me.ValueChanged("ModifyDate", _ModifyDate, Value)

                _ModifyDate = Value
                If Not _bSuppressDirty Then RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property
    <DBColumnAttribute(True, _
                        DbType.AnsiString, _
                        PrimaryKey:=False, _
                        Description:="The Dcoketcodegroup to use for this batchtype", _
                        MaxLength:=50, _
                        DefaultValue:="", _
                        NativeType:="varchar", _
                        OBTS:=False, ColumnName:="DocketCodeGroup")> _
    <Category("Database Fields")> _
    <Description("The Dcoketcodegroup to use for this batchtype")> _
    Public Overridable Property DocketCodeGroup() As String
        Get
            Return _DocketCodeGroup
        End Get
        Set(ByVal Value As String)
            ' This uses the same 50-character check and post-check trimming as the other
            ' varchar(50) columns. A value that differs from the field only in outer spaces still
            ' raises DocketCodeGroupChanged.
            If _DocketCodeGroup <> Value Then
                If Value.Length > 50 Then
                    Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, MethodInfo.GetCurrentMethod.Name)
                End If

                Me.ValueChanged("DocketCodeGroup", _DocketCodeGroup, Value)

                _DocketCodeGroup = Value.Trim

                If Not _bSuppressDirty Then RaiseEvent DocketCodeGroupChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

#End Region

End Class
