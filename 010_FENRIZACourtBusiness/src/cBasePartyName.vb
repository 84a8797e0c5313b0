Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo
''' <summary>
''' Base row class for tblPartyName: one field per column that cPartyName and its callers use, with a change
''' event per field. The FENRIZATableInfo and DBColumn attributes give FENRIZABaseClassItem the table and
''' column names it builds its SELECT, INSERT, UPDATE and DELETE statements from.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblPartyName", _
              "tblPartyName", _
              FENRIZATableInfo.eClassType.Normal, _
              FENRIZATableInfo.eCollectionOrItem.Item, _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cPartyName", _
              CollectionClassName:="cPartyNames", _
              IsAdminClass:=False, _
              HasGlobalPointer:=True, _
              IsSettingsClass:=False)> _
<DescriptionAttribute("Individual Row Class for the tblPartyName Table")> _
Public MustInherit Class cBasePartyName
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Per-row cGlobal, held only when the two-argument constructor received one that is neither
    ''' Nothing nor GlobalsShared. Dispose clears it again.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' One field behind both ID and PartyNameID, so either property reads and writes the same key.
    ''' </summary>
    Protected _PartyNameID As Integer = 0
    ''' <summary>
    ''' It is 0 until a PartyID is assigned, and the setter treats 0 to 0 as no change.
    ''' </summary>
    Protected _PartyID As Integer = 0
    ''' <summary>
    ''' The name fields FirstName, MiddleName, LastOrBusinessName and SuffixName start as empty
    ''' strings, so their getters return "" on a new row instead of Nothing.
    ''' </summary>
    Protected _FirstName As String = String.Empty
    Protected _MiddleName As String = String.Empty
    Protected _LastOrBusinessName As String = String.Empty
    ''' <summary>
    ''' It is 0 until assigned. ModifyByUserID goes through the same ValueChanged and event path as
    ''' the name fields, with no special handling here.
    ''' </summary>
    Protected _ModifyByUserID As Integer = 0
    ''' <summary>
    ''' Date.MinValue until assigned. Nothing in this class fills it in when the row is saved or
    ''' when another field changes.
    ''' </summary>
    Protected _ModifyDate As Date = Date.MinValue
    ''' <summary>
    ''' Short backing field for the smallint column, so its range is -32768 to 32767; the default is
    ''' 0.
    ''' </summary>
    Protected _PartyNameType As Short = 0
    Protected _SuffixName As String = String.Empty

    ''' <summary>
    ''' Gets the cGlobal reference on this instance or the shared one.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The per-row cGlobal comes first and GlobalsShared otherwise. After Dispose the
            ' shared one is returned.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

#Region " New and Initializers "

    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Nothing and GlobalsShared are both left unstored, which keeps _GlobalClass Nothing and
        ' routes GlobalClass to the shared object.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' _DB_ receives pDB only when it is a distinct, non-Nothing database. The base constructor
        ' has already been given pDB in every case.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Init runs after MyBase.New, the field initializers and both reference checks, so
        ' anything it reads from these fields is already in place.
        Me.Init()
    End Sub

    Public Sub New()
        ' Builds a row with neither reference stored, so GlobalClass then resolves to
        ' GlobalsShared.
        MyBase.New()
        Me.Init()
    End Sub

#End Region

#Region " Parent Collection Property "

    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.BrowsableAttribute(False)> _
    <DescriptionAttribute("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentPartyNames() As cPartyNames
        Get
            ' Nothing when the row belongs to no collection. A ParentCollection of another type
            ' raises InvalidCastException from CType.
            Return CType(Me.ParentCollection, cPartyNames)
        End Get
    End Property

#End Region

#Region " Properties "

    ''' <summary>
    ''' Gets or sets the ID value for the underlying database record
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _PartyNameID
        End Get
        Set(ByVal Value As Integer)
            ' Bypasses the change path: there is no ValueChanged call and no PartyNameIDChanged
            ' event, unlike the PartyNameID setter on the same field.
            _PartyNameID = Value
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PartyNameID" field changes.</summary>
    Public Event PartyNameIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="PartyNameID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PartyNameID")> _
    Public Overridable Property PartyNameID() As Integer
        Get
            Return _PartyNameID
        End Get
        Set(ByVal Value As Integer)
            ' Equal values stop here. For example, with the field at 5, PartyNameID = 5 calls
            ' nothing and raises nothing.
            If _PartyNameID <> Value Then
                ' The old value goes first, read before the assignment below overwrites it.
                Me.ValueChanged("PartyNameID", _PartyNameID, Value)
                _PartyNameID = Value
                ' _bSuppressDirty only gates the event. The key has already changed and
                ' ValueChanged has already run.
                If Not Me._bSuppressDirty Then
                    RaiseEvent PartyNameIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PartyID" field changes.</summary>
    Public Event PartyIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="PartyID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PartyID")> _
    Public Overridable Property PartyID() As Integer
        Get
            Return _PartyID
        End Get
        Set(ByVal Value As Integer)
            ' Same guard as the key: only a different PartyID is passed on.
            If _PartyID <> Value Then
                Me.ValueChanged("PartyID", _PartyID, Value)
                _PartyID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PartyIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "FirstName" field changes.</summary>
    Public Event FirstNameChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="FirstName", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="FirstName")> _
    Public Overridable Property FirstName() As String
        Get
            Return _FirstName
        End Get
        Set(ByVal Value As String)
            ' Nothing and "" compare equal in VB, so clearing FirstName with Nothing on a new row
            ' is no change.
            If _FirstName <> Value Then
                Me.ValueChanged("FirstName", _FirstName, Value)
                ' Stored as given; the 255 length in the DBColumn attribute is not checked by this
                ' setter.
                _FirstName = Value
                If Not Me._bSuppressDirty Then
                    ' RaiseEvent calls handlers synchronously after the field is updated, so a
                    ' FirstNameChanged handler reading FirstName sees the new value.
                    RaiseEvent FirstNameChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "MiddleName" field changes.</summary>
    Public Event MiddleNameChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="MiddleName", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="MiddleName")> _
    Public Overridable Property MiddleName() As String
        Get
            Return _MiddleName
        End Get
        Set(ByVal Value As String)
            ' For example, MiddleName "" set to "Q" calls ValueChanged("MiddleName", "", "Q"). The
            ' field then becomes "Q", and MiddleNameChanged fires unless suppressed.
            If _MiddleName <> Value Then
                Me.ValueChanged("MiddleName", _MiddleName, Value)
                _MiddleName = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent MiddleNameChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "LastOrBusinessName" field changes.</summary>
    Public Event LastOrBusinessNameChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="LastOrBusinessName", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LastOrBusinessName")> _
    Public Overridable Property LastOrBusinessName() As String
        Get
            Return _LastOrBusinessName
        End Get
        Set(ByVal Value As String)
            ' Setting a different value and then the original again yields two ValueChanged calls
            ' and two events, because the setter keeps no record of the first value.
            If _LastOrBusinessName <> Value Then
                ' The name string passed here matches the ColumnName in the attribute above. A
                ' mismatched literal would hand ValueChanged another field's name.
                Me.ValueChanged("LastOrBusinessName", _LastOrBusinessName, Value)
                _LastOrBusinessName = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent LastOrBusinessNameChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "ModifyByUserID" field changes.</summary>
    Public Event ModifyByUserIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="ModifyByUserID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="ModifyByUserID")> _
    Public Overridable Property ModifyByUserID() As Integer
        Get
            Return _ModifyByUserID
        End Get
        Set(ByVal Value As Integer)
            ' Integer inequality: assigning the current user ID again leaves the row unchanged and
            ' raises nothing.
            If _ModifyByUserID <> Value Then
                Me.ValueChanged("ModifyByUserID", _ModifyByUserID, Value)
                _ModifyByUserID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent ModifyByUserIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "ModifyDate" field changes.</summary>
    Public Event ModifyDateChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="ModifyDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="ModifyDate")> _
    Public Overridable Property ModifyDate() As Date
        Get
            Return _ModifyDate
        End Get
        Set(ByVal Value As Date)
            ' Ticks are compared, so setting ModifyDate to the same day at a different time counts
            ' as a change.
            If _ModifyDate <> Value Then
                Me.ValueChanged("ModifyDate", _ModifyDate, Value)
                ' Assigned after ValueChanged, so ValueChanged saw the previous ModifyDate in the
                ' field.
                _ModifyDate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PartyNameType" field changes.</summary>
    Public Event PartyNameTypeChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int16, PrimaryKey:=False, Description:="PartyNameType", MaxLength:=2, DefaultValue:="", NativeType:="smallint", OBTS:=False, ColumnName:="PartyNameType")> _
    Public Overridable Property PartyNameType() As Short
        Get
            Return _PartyNameType
        End Get
        Set(ByVal Value As Short)
            ' For example, PartyNameType 0 set to 2 calls ValueChanged("PartyNameType", 0, 2) and
            ' raises PartyNameTypeChanged unless suppressed.
            If _PartyNameType <> Value Then
                Me.ValueChanged("PartyNameType", _PartyNameType, Value)
                _PartyNameType = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PartyNameTypeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "SuffixName" field changes.</summary>
    Public Event SuffixNameChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="SuffixName", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SuffixName")> _
    Public Overridable Property SuffixName() As String
        Get
            Return _SuffixName
        End Get
        Set(ByVal Value As String)
            ' An empty SuffixName given Nothing counts as equal and is skipped. Assigning Nothing
            ' over a non-empty SuffixName does pass, so the getter can return Nothing afterwards.
            If _SuffixName <> Value Then
                Me.ValueChanged("SuffixName", _SuffixName, Value)
                _SuffixName = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent SuffixNameChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Base disposal runs before _GlobalClass is cleared. Afterwards GlobalClass yields
        ' GlobalsShared.
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
