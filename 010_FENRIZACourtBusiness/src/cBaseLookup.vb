Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo
''' <summary>
''' Base row class for tblLookup: one field per column that cLookup and its callers use, with a change
''' event per field. The FENRIZATableInfo and DBColumn attributes give FENRIZABaseClassItem the table and
''' column names it builds its SELECT, INSERT, UPDATE and DELETE statements from.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblLookup", _
              "tblLookup", _
              FENRIZATableInfo.eClassType.Normal, _
              FENRIZATableInfo.eCollectionOrItem.Item, _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cLookup", _
              CollectionClassName:="cLookups", _
              IsAdminClass:=False, _
              HasGlobalPointer:=True, _
              IsSettingsClass:=False)> _
<DescriptionAttribute("Individual Row Class for the tblLookup Table")> _
Public MustInherit Class cBaseLookup
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Nothing unless a distinct cGlobal is passed to the two-argument constructor; GlobalClass
    ''' then falls back to GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing

    ''' <summary>
    ''' Codes of LookupGroupNames, numbered in the order listed.
    ''' </summary>
    Public Enum LookupGroupNames As Short
        ''' <summary>
        ''' Backed by Short and numbered 0 through 7 in declaration order. Inserting a member before
        ''' the end changes the number of every later member, while ToString still yields each
        ''' member's name.
        ''' </summary>
        ConfinementLengthCode = 0
        CreditTimeServedCode = 1
        DLRestriction = 2
        JuvenilleConfinementLengthCode = 3
        JuvenilleLicenseSuspendedCode = 4
        JuvenilleProbationCode = 5
        LicenseSuspendedCode = 6
        ProbationLengthCode = 7
    End Enum
    ''' <summary>
    ''' Shared by ID and LookupID; ID writes it directly, and LookupID writes it through the
    ''' change-tracking setter.
    ''' </summary>
    Protected _LookupID As Integer = 0
    ''' <summary>
    ''' Booleans start False, so Active, ICPEnabled and UseDescription read False on a new instance
    ''' until set.
    ''' </summary>
    Protected _Active As Boolean = False
    ''' <summary>
    ''' Strings start as String.Empty, not Nothing, so Length can be read on a new instance. A
    ''' setter can still store Nothing once the field is non-empty.
    ''' </summary>
    Protected _Code As String = String.Empty
    Protected _Description As String = String.Empty
    Protected _DisplayOrder As Integer = 0
    Protected _ICPEnabled As Boolean = False
    Protected _LookupGroup As String = String.Empty
    Protected _LookupKey As String = String.Empty
    Protected _LookupType As String = String.Empty
    Protected _Name As String = String.Empty
    Protected _OBTSCode As String = String.Empty
    Protected _SRSCode As String = String.Empty
    Protected _TCATSCode As String = String.Empty
    Protected _UseDescription As Boolean = False
    ''' <summary>
    ''' Last of the column fields; each has a matching property and Changed event below.
    ''' </summary>
    Protected _UserDefinedLookup As String = String.Empty

    ''' <summary>
    ''' Gets the cGlobal reference on this instance or the shared one.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The instance value comes first and the shared fallback second; the fallback is read
            ' on each call.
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
        ' Nothing and the shared cGlobal both leave _GlobalClass unset, so either argument makes
        ' GlobalClass return GlobalsShared.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' _DB_ is assigned here only for a non-null database other than DataBaseShared; otherwise
        ' this constructor does not assign it.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Runs last, after the global and database choices are in place.
        Me.Init()
    End Sub

    Public Sub New()
        ' Builds an instance that reads the shared cGlobal; only Init runs after the base
        ' constructor.
        MyBase.New()
        Me.Init()
    End Sub

#End Region

#Region " Parent Collection Property "

    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.BrowsableAttribute(False)> _
    <DescriptionAttribute("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentLookups() As cLookups
        Get
            ' Nothing when the row has no parent collection; InvalidCastException when the parent
            ' is not a cLookups.
            Return CType(Me.ParentCollection, cLookups)
        End Get
    End Property

#End Region

#Region " Properties "

    ''' <summary>
    ''' Gets or sets the ID value for the underlying database record
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            ' ID and LookupID read the same field, so both return the same number.
            Return _LookupID
        End Get
        Set(ByVal Value As Integer)
            ' No equality check, ValueChanged or LookupIDChanged here. Assigning ID = 5 over 3
            ' stores 5 silently, while LookupID = 5 would pass 3 and 5 to ValueChanged and raise
            ' the event.
            _LookupID = Value
        End Set
    End Property

    ''' <summary>Event fired when the value in the "LookupID" field changes.</summary>
    Public Event LookupIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="LookupID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="LookupID")> _
    Public Overridable Property LookupID() As Integer
        Get
            Return _LookupID
        End Get
        Set(ByVal Value As Integer)
            ' Unchanged values return at once. For a change, the order is ValueChanged with the
            ' old value, then the store, then the event, so handlers reading LookupID see the new
            ' key.
            If _LookupID <> Value Then
                Me.ValueChanged("LookupID", _LookupID, Value)
                _LookupID = Value
                If Not Me._bSuppressDirty Then
                    ' A handler that sets LookupID back to the old value re-enters this setter,
                    ' which calls ValueChanged and raises the event again for that second change.
                    RaiseEvent LookupIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Active" field changes.</summary>
    Public Event ActiveChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Boolean, PrimaryKey:=False, Description:="Active", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="Active")> _
    Public Overridable Property Active() As Boolean
        Get
            Return _Active
        End Get
        Set(ByVal Value As Boolean)
            ' Toggling Active from False to True passes False and True to ValueChanged, stores
            ' True, and raises ActiveChanged unless _bSuppressDirty is set.
            If _Active <> Value Then
                Me.ValueChanged("Active", _Active, Value)
                _Active = Value
                If Not Me._bSuppressDirty Then
                    ' Raised only after the field is updated and only when _bSuppressDirty is
                    ' False; ValueChanged has already run either way.
                    RaiseEvent ActiveChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Code" field changes.</summary>
    Public Event CodeChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="Code", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Code")> _
    Public Overridable Property Code() As String
        Get
            Return _Code
        End Get
        Set(ByVal Value As String)
            ' Nothing and String.Empty compare equal in VB, so assigning Nothing to a new lookup's
            ' Code is no change, and the field stays String.Empty.
            If _Code <> Value Then
                Me.ValueChanged("Code", _Code, Value)
                _Code = Value
                If Not Me._bSuppressDirty Then
                    ' CodeChanged carries EventArgs.Empty, so handlers read the new Code from the
                    ' sender.
                    RaiseEvent CodeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Description" field changes.</summary>
    Public Event DescriptionChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="Description", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Description")> _
    Public Overridable Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal Value As String)
            ' Once Description holds text, assigning Nothing counts as a change: ValueChanged
            ' receives the text and Nothing, and the field then holds Nothing.
            If _Description <> Value Then
                Me.ValueChanged("Description", _Description, Value)
                _Description = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent DescriptionChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "DisplayOrder" field changes.</summary>
    Public Event DisplayOrderChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="DisplayOrder", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="DisplayOrder")> _
    Public Overridable Property DisplayOrder() As Integer
        Get
            Return _DisplayOrder
        End Get
        Set(ByVal Value As Integer)
            ' Compared as an Integer: moving a row from 2 to 3 passes 2 and 3 to ValueChanged,
            ' while assigning 2 again does nothing.
            If _DisplayOrder <> Value Then
                Me.ValueChanged("DisplayOrder", _DisplayOrder, Value)
                _DisplayOrder = Value
                If Not Me._bSuppressDirty Then
                    ' Raised after the store, so a handler that re-sorts by DisplayOrder sees the
                    ' new number.
                    RaiseEvent DisplayOrderChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "ICPEnabled" field changes.</summary>
    Public Event ICPEnabledChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Boolean, PrimaryKey:=False, Description:="ICPEnabled", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="ICPEnabled")> _
    Public Overridable Property ICPEnabled() As Boolean
        Get
            Return _ICPEnabled
        End Get
        Set(ByVal Value As Boolean)
            ' Same three-step sequence as Active. With _bSuppressDirty set, ICPEnabled still
            ' changes, but ICPEnabledChanged is not raised.
            If _ICPEnabled <> Value Then
                Me.ValueChanged("ICPEnabled", _ICPEnabled, Value)
                _ICPEnabled = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent ICPEnabledChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "LookupGroup" field changes.</summary>
    Public Event LookupGroupChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="LookupGroup", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LookupGroup")> _
    Public Overridable Property LookupGroup() As String
        Get
            Return _LookupGroup
        End Get
        Set(ByVal Value As String)
            ' LookupGroup holds text, while LookupGroupNames is a Short enum; nothing in this
            ' class converts between the two.
            If _LookupGroup <> Value Then
                Me.ValueChanged("LookupGroup", _LookupGroup, Value)
                _LookupGroup = Value
                If Not Me._bSuppressDirty Then
                    ' Handlers get no old value in the event; the previous LookupGroup reaches
                    ' only ValueChanged.
                    RaiseEvent LookupGroupChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "LookupKey" field changes.</summary>
    Public Event LookupKeyChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="LookupKey", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LookupKey")> _
    Public Overridable Property LookupKey() As String
        Get
            Return _LookupKey
        End Get
        Set(ByVal Value As String)
            ' Each string setter keeps its own field and event, so changing LookupKey leaves
            ' LookupType, Code and the others untouched and raises only LookupKeyChanged.
            If _LookupKey <> Value Then
                Me.ValueChanged("LookupKey", _LookupKey, Value)
                _LookupKey = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent LookupKeyChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "LookupType" field changes.</summary>
    Public Event LookupTypeChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="LookupType", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="LookupType")> _
    Public Overridable Property LookupType() As String
        Get
            Return _LookupType
        End Get
        Set(ByVal Value As String)
            ' RaiseEvent calls handlers synchronously, so a LookupTypeChanged handler runs before
            ' this setter returns.
            If _LookupType <> Value Then
                Me.ValueChanged("LookupType", _LookupType, Value)
                _LookupType = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent LookupTypeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Name" field changes.</summary>
    Public Event NameChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="Name", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Name")> _
    Public Overridable Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal Value As String)
            ' Name follows the Code rule: Nothing over String.Empty is ignored, while Nothing over
            ' "Adult" passes "Adult" and Nothing to ValueChanged and stores Nothing.
            If _Name <> Value Then
                Me.ValueChanged("Name", _Name, Value)
                _Name = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent NameChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OBTSCode" field changes.</summary>
    Public Event OBTSCodeChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="OBTSCode", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="OBTSCode")> _
    Public Overridable Property OBTSCode() As String
        Get
            Return _OBTSCode
        End Get
        Set(ByVal Value As String)
            ' A value that differs only in trailing spaces, such as "A " against "A", counts as a
            ' change and is stored unaltered.
            If _OBTSCode <> Value Then
                Me.ValueChanged("OBTSCode", _OBTSCode, Value)
                _OBTSCode = Value
                If Not Me._bSuppressDirty Then
                    ' With no handler attached, RaiseEvent does nothing, and the setter still
                    ' completes normally.
                    RaiseEvent OBTSCodeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "SRSCode" field changes.</summary>
    Public Event SRSCodeChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="SRSCode", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SRSCode")> _
    Public Overridable Property SRSCode() As String
        Get
            Return _SRSCode
        End Get
        Set(ByVal Value As String)
            ' The value is stored exactly as given; the setter does no trimming or case change
            ' before ValueChanged.
            If _SRSCode <> Value Then
                Me.ValueChanged("SRSCode", _SRSCode, Value)
                _SRSCode = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent SRSCodeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "TCATSCode" field changes.</summary>
    Public Event TCATSCodeChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="TCATSCode", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="TCATSCode")> _
    Public Overridable Property TCATSCode() As String
        Get
            Return _TCATSCode
        End Get
        Set(ByVal Value As String)
            ' Assigning the current TCATSCode is a no-op, so repeated equal assignments raise
            ' TCATSCodeChanged only once, for the first real change.
            If _TCATSCode <> Value Then
                Me.ValueChanged("TCATSCode", _TCATSCode, Value)
                _TCATSCode = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent TCATSCodeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "UseDescription" field changes.</summary>
    Public Event UseDescriptionChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Boolean, PrimaryKey:=False, Description:="UseDescription", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="UseDescription")> _
    Public Overridable Property UseDescription() As Boolean
        Get
            Return _UseDescription
        End Get
        Set(ByVal Value As Boolean)
            ' UseDescription starts False, so setting it False on a new instance calls nothing and
            ' raises nothing.
            If _UseDescription <> Value Then
                Me.ValueChanged("UseDescription", _UseDescription, Value)
                _UseDescription = Value
                If Not Me._bSuppressDirty Then
                    ' Suppression is the only condition on raising this event once the value has
                    ' changed.
                    RaiseEvent UseDescriptionChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "UserDefinedLookup" field changes.</summary>
    Public Event UserDefinedLookupChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="UserDefinedLookup", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="UserDefinedLookup")> _
    Public Overridable Property UserDefinedLookup() As String
        Get
            Return _UserDefinedLookup
        End Get
        Set(ByVal Value As String)
            ' Last of the column setters; like the others, it leaves the field untouched and
            ' raises nothing when the value equals the current one.
            If _UserDefinedLookup <> Value Then
                Me.ValueChanged("UserDefinedLookup", _UserDefinedLookup, Value)
                _UserDefinedLookup = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent UserDefinedLookupChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base is disposed before the global reference is dropped; after this, GlobalClass
        ' returns GlobalsShared.
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
