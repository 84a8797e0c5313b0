' Represents one row of tblEFilePartyAddress as an in-memory object. Protected fields hold the
' column values, and each column property wraps its field with a change check, a call to
' ValueChanged and a matching Changed event. The DBColumn attributes on the properties describe
' how each one maps to its column, and the string limits in those attributes are enforced again in
' the setters. The constructors keep a global or database object on the instance only when it
' differs from the shared one, then call Init. GlobalClass and Dispose both work on _GlobalClass,
' so an item with nothing stored, or a disposed item, resolves to GlobalsShared.
Imports System.ComponentModel
Imports System.Data
Imports FENRIZA.SharedRemoting.Attributes
Imports ElvaRo
Imports FENRIZA.SharedRemoting

''' <summary>
''' Base Table Class for tblEFilePartyAddress table.
''' </summary>
''' <remarks>This file, cBaseEFilePartyAddress, is the base class for all added functionallity in the cEFilePartyAddress class.
''' Any changes made to this file will be overwritten when the class is recompiled. All added functionallity should be made
''' in the class cEFilePartyAddress</remarks>
<Serializable()> _
<Category("Foreign Parents")> _
<Description("(tblEFilePartyAddress table has no MS_Description Extended Property) - Individual Row Class for the tblEFilePartyAddress Table")> _
<FENRIZATableInfo("tblEFilePartyAddress", "(tblEFilePartyAddress table has no MS_Description Extended Property)", FENRIZATableInfo.eClassType.BaseClass, FENRIZATableInfo.eCollectionOrItem.Item, ExcludeAudit:=False, ExcludeModify:=False, SingleClassName:="cEFilePartyAddress", CollectionClassName:="cEFilePartyAddresss", IsAdminClass:=False, HasGlobalPointer:=True, IsSettingsClass:=False)> _
Public MustInherit Class cBaseEFilePartyAddress
    Inherits FENRIZABaseClassItem

#Region " Private Variables "

    ''' <summary>
    ''' Holds only a non-shared cGlobal. It stays Nothing when the shared instance or no instance
    ''' was passed, and GlobalClass then falls back to GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' Primary key value, written by both ID and EFilePartyAddressID. It is 0 until a value is set.
    ''' </summary>
    Protected _EFilePartyAddressID As Integer = 0

    Protected _EFilePartyID As Integer = 0

    ''' <summary>
    ''' String columns start as empty strings rather than Nothing, so a freshly built item reads
    ''' back "" for every text column.
    ''' </summary>
    Protected _Address1 As String = String.Empty

    Protected _Address2 As String = String.Empty

    Protected _City As String = String.Empty

    Protected _State As String = String.Empty

    Protected _Zip As String = String.Empty

    ''' <summary>
    ''' Both date columns start at Date.MinValue, and that is what a new item reports until a value
    ''' is assigned. The user ID columns start at 0.
    ''' </summary>
    Protected _CreateDate As Date = Date.MinValue

    Protected _CreateByUserID As Integer = 0

    Protected _ModifyDate As Date = Date.MinValue

    Protected _ModifyByUserID As Integer = 0


#End Region


    ''' <summary>
    ''' Resolves the global object per call: the instance's own cGlobal if one was stored, otherwise
    ''' the shared GlobalsShared.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            If Not _GlobalClass Is Nothing Then Return _GlobalClass
            Return GlobalsShared
        End Get
    End Property


    ''' <summary>
    ''' Stores pGlobal and pDB only when they are set and are not the shared objects. Passing
    ''' Nothing or the shared object leaves the item on the shared one.
    ''' </summary>
    Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)

        ' Skipping the shared instance keeps _GlobalClass Nothing, so GlobalClass keeps resolving
        ' through GlobalsShared.
        If Not pGlobal Is Nothing AndAlso Not pGlobal Is GlobalsShared Then
            _GlobalClass = pGlobal
        End If

        ' A database is stored in _DB_ only when pDB is set and is not DataBaseShared.
        If Not pDB Is DataBaseShared AndAlso Not pDB Is Nothing Then
            _DB_ = pDB
        End If

        ' Init runs after the global and database objects have been chosen.
        Init()

    End Sub

    ''' <summary>
    ''' Parameterless form: no global or database is stored, so GlobalClass returns GlobalsShared.
    ''' </summary>
    Sub New()
        MyBase.New()
        Init()
    End Sub

    Public Overrides Sub Init()

        ' Base initialisation runs first, so the flag set below is the value that stays in place
        ' for this table's rows.
        MyBase.Init()

        ' Marks rows of this table as having no child table.
        _HasChildTable =
False


    End Sub

    ''' <summary>
    ''' Exposes the base ParentCollection as the typed cEFilePartyAddresss collection. The
    ''' attributes hide it from data binding and property browsers.
    ''' </summary>
    <Bindable(False)> _
<ListBindable(False)> _
<Browsable(False)> _
<Description("Parent Type Collection, if Available")> _
Public Overridable ReadOnly Property ParentEFilePartyAddresss() As cEFilePartyAddresss
        Get
            Return ParentCollection
        End Get
    End Property

    ''' <summary>
    ''' Shares _EFilePartyAddressID with EFilePartyAddressID, but this setter writes the field
    ''' directly. It calls no ValueChanged and raises no EFilePartyAddressIDChanged event.
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _EFilePartyAddressID
        End Get
        Set(ByVal Value As Integer)
            _EFilePartyAddressID = Value
        End Set
    End Property

#Region "Events"

    ''' <summary>
    ''' Each event is raised only by its matching setter, after the field already holds the new
    ''' value, and only when the value actually changed and _bSuppressDirty is False.
    ''' </summary>
    <Description("Event fired when the value in the ""EFilePartyAddressID"" property changes."), Category("Field Change Events")> _
        Public Event EFilePartyAddressIDChanged As EventHandler

    <Description("Event fired when the value in the ""EFilePartyID"" property changes."), Category("Field Change Events")> _
        Public Event EFilePartyIDChanged As EventHandler

    <Description("Event fired when the value in the ""Address1"" property changes."), Category("Field Change Events")> _
        Public Event Address1Changed As EventHandler

    <Description("Event fired when the value in the ""Address2"" property changes."), Category("Field Change Events")> _
        Public Event Address2Changed As EventHandler

    <Description("Event fired when the value in the ""City"" property changes."), Category("Field Change Events")> _
        Public Event CityChanged As EventHandler

    <Description("Event fired when the value in the ""State"" property changes."), Category("Field Change Events")> _
        Public Event StateChanged As EventHandler

    <Description("Event fired when the value in the ""Zip"" property changes."), Category("Field Change Events")> _
        Public Event ZipChanged As EventHandler

    <Description("Event fired when the value in the ""CreateDate"" property changes."), Category("Field Change Events")> _
        Public Event CreateDateChanged As EventHandler

    <Description("Event fired when the value in the ""CreateByUserID"" property changes."), Category("Field Change Events")> _
        Public Event CreateByUserIDChanged As EventHandler

    <Description("Event fired when the value in the ""ModifyDate"" property changes."), Category("Field Change Events")> _
        Public Event ModifyDateChanged As EventHandler

    <Description("Event fired when the value in the ""ModifyByUserID"" property changes."), Category("Field Change Events")> _
        Public Event ModifyByUserIDChanged As EventHandler

#End Region

#Region "Public Properties"

    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EFilePartyAddressID")> _
    <Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <CategoryAttribute("Database Fields")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property EFilePartyAddressID() As Integer
        Get
            Return _EFilePartyAddressID
        End Get

        Set(ByVal Value As Integer)

            ' Each column setter follows the same order: compare, report the old and new values,
            ' assign, then raise the event. Assigning an equal value does nothing at all.
            If Not _EFilePartyAddressID = Value Then

                ' Called before the assignment so it still receives the old value. It runs even
                ' while _bSuppressDirty is set; only the event is held back.
                ValueChanged("EFilePartyAddressID", _EFilePartyAddressID, Value)
                _EFilePartyAddressID = Value

                ' With _bSuppressDirty set, the field and ValueChanged still update, but listeners
                ' are not notified.
                If Not _bSuppressDirty Then
                    RaiseEvent EFilePartyAddressIDChanged(Me, EventArgs.Empty)
                End If
            End If

        End Set
    End Property

    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EFilePartyID")> _
    <Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <CategoryAttribute("Database Fields")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property EFilePartyID() As Integer
        Get
            Return _EFilePartyID
        End Get

        Set(ByVal Value As Integer)

            ' Same pattern as the key: an unchanged EFilePartyID skips reporting and the event.
            If Not _EFilePartyID = Value Then

                ValueChanged("EFilePartyID", _EFilePartyID, Value)
                _EFilePartyID = Value

                If Not _bSuppressDirty Then
                    RaiseEvent EFilePartyIDChanged(Me, EventArgs.Empty)
                End If
            End If

        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Address 1", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Address1")> _
    <Description("Address 1")> _
    <CategoryAttribute("Database Fields")> _
    Public Overridable Property Address1() As String
        Get
            Return _Address1
        End Get

        Set(ByVal Value As String)

            ' The comparison is against the stored value, which is already trimmed. For example,
            ' with "Main St" stored, assigning "Main St " counts as a change.
            If Not _Address1 = Value Then

                ' The length is checked before trimming, against the 100 limit in the DBColumn
                ' attribute. A 101-character value throws even if some of its characters are
                ' spaces, and the field keeps its old value.
                If Value.Length > 100 Then Throw New MaxLengthExceededException(Value, 100, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)

                ' ValueChanged receives the untrimmed Value, while the field below stores the
                ' trimmed text. For example, "  12 Oak  " is reported as given but stored as "12
                ' Oak".
                ValueChanged("Address1", _Address1, Value)
                _Address1 = Value.Trim()

                If Not _bSuppressDirty Then
                    RaiseEvent Address1Changed(Me, EventArgs.Empty)
                End If
            End If

        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Address 2", MaxLength:=100, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Address2")> _
    <Description("Address 2")> _
    <CategoryAttribute("Database Fields")> _
    Public Overridable Property Address2() As String
        Get
            Return _Address2
        End Get

        Set(ByVal Value As String)

            ' Address2 follows the Address1 rules: compare against the trimmed stored text, check
            ' 100 characters before trimming, then store the trimmed value.
            If Not _Address2 = Value Then

                If Value.Length > 100 Then Throw New MaxLengthExceededException(Value, 100, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)

                ValueChanged("Address2", _Address2, Value)
                _Address2 = Value.Trim()

                If Not _bSuppressDirty Then
                    RaiseEvent Address2Changed(Me, EventArgs.Empty)
                End If
            End If

        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="City", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="City")> _
    <Description("City")> _
    <CategoryAttribute("Database Fields")> _
    Public Overridable Property City() As String
        Get
            Return _City
        End Get

        Set(ByVal Value As String)

            If Not _City = Value Then

                ' City allows 50 characters, which matches its DBColumn MaxLength. A 51-character
                ' value throws MaxLengthExceededException before anything changes.
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)

                ValueChanged("City", _City, Value)
                _City = Value.Trim()

                If Not _bSuppressDirty Then
                    RaiseEvent CityChanged(Me, EventArgs.Empty)
                End If
            End If

        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="State", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="State")> _
    <Description("State")> _
    <CategoryAttribute("Database Fields")> _
    Public Overridable Property State() As String
        Get
            Return _State
        End Get

        Set(ByVal Value As String)

            If Not _State = Value Then

                ' State uses the same 50-character check on the untrimmed value.
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)

                ValueChanged("State", _State, Value)
                _State = Value.Trim()

                If Not _bSuppressDirty Then
                    RaiseEvent StateChanged(Me, EventArgs.Empty)
                End If
            End If

        End Set
    End Property

    <DBColumn(True, DbType.AnsiString, PrimaryKey:=False, Description:="Zip", MaxLength:=50, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Zip")> _
    <Description("Zip")> _
    <CategoryAttribute("Database Fields")> _
    Public Overridable Property Zip() As String
        Get
            Return _Zip
        End Get

        Set(ByVal Value As String)

            If Not _Zip = Value Then

                ' Zip is also limited to 50 characters, checked before trimming.
                If Value.Length > 50 Then Throw New MaxLengthExceededException(Value, 50, Me.GetTableName, System.Reflection.MethodInfo.GetCurrentMethod.Name)

                ValueChanged("Zip", _Zip, Value)
                _Zip = Value.Trim()

                If Not _bSuppressDirty Then
                    RaiseEvent ZipChanged(Me, EventArgs.Empty)
                End If
            End If

        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="CreateDate")> _
    <Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <CategoryAttribute("Database Fields")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property CreateDate() As Date
        Get
            Return _CreateDate
        End Get

        Set(ByVal Value As Date)

            ' Date comparison includes the time of day, so the same date with a different time
            ' counts as a change and raises CreateDateChanged.
            If Not _CreateDate = Value Then

                ValueChanged("CreateDate", _CreateDate, Value)
                _CreateDate = Value

                If Not _bSuppressDirty Then
                    RaiseEvent CreateDateChanged(Me, EventArgs.Empty)
                End If
            End If

        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreateByUserID")> _
    <Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <CategoryAttribute("Database Fields")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property CreateByUserID() As Integer
        Get
            Return _CreateByUserID
        End Get

        Set(ByVal Value As Integer)

            ' Integer audit column: it is reported and raised only when the new ID differs from
            ' the stored one.
            If Not _CreateByUserID = Value Then

                ValueChanged("CreateByUserID", _CreateByUserID, Value)
                _CreateByUserID = Value

                If Not _bSuppressDirty Then
                    RaiseEvent CreateByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If

        End Set
    End Property

    <DBColumn(True, DbType.DateTime, PrimaryKey:=False, Description:="", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    <Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <CategoryAttribute("Database Fields")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get

        Set(ByVal Value As Date)

            ' As with CreateDate, any difference in date or time triggers ValueChanged and
            ' ModifyDateChanged.
            If Not _ModifyDate = Value Then

                ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value

                If Not _bSuppressDirty Then
                    RaiseEvent ModifyDateChanged(Me, EventArgs.Empty)
                End If
            End If

        End Set
    End Property

    <DBColumn(True, DbType.Int32, PrimaryKey:=False, Description:="", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    <Description("NO FIELD DESCRIPTION IN DATABASE")> _
    <CategoryAttribute("Database Fields")> _
    <Obsolete("This Field has no Description in the Database, please add a Description for the field in the schema and regenerate this class")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get

        Set(ByVal Value As Integer)

            ' An unchanged ModifyByUserID skips both ValueChanged and the event.
            If Not _ModifyByUserID = Value Then

                ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value

                If Not _bSuppressDirty Then
                    RaiseEvent ModifyByUserIDChanged(Me, EventArgs.Empty)
                End If
            End If

        End Set
    End Property


#End Region


    ''' <summary>
    ''' Base disposal runs first, then the per-instance global is released. After this, GlobalClass
    ''' returns GlobalsShared.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)

        _GlobalClass = Nothing
    End Sub

End Class
