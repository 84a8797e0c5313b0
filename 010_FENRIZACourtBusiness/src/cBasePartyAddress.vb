Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo
''' <summary>
''' Base row class for tblPartyAddress: one field per column that cPartyAddress and its callers use, with a change
''' event per field. The FENRIZATableInfo and DBColumn attributes give FENRIZABaseClassItem the table and
''' column names it builds its SELECT, INSERT, UPDATE and DELETE statements from.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblPartyAddress", _
              "tblPartyAddress", _
              FENRIZATableInfo.eClassType.Normal, _
              FENRIZATableInfo.eCollectionOrItem.Item, _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cPartyAddress", _
              CollectionClassName:="cPartyAddresses", _
              IsAdminClass:=False, _
              HasGlobalPointer:=True, _
              IsSettingsClass:=False)> _
<DescriptionAttribute("Individual Row Class for the tblPartyAddress Table")> _
Public MustInherit Class cBasePartyAddress
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Stays Nothing when the constructor receives Nothing or the shared cGlobal itself. In either
    ''' case GlobalClass falls back to GlobalsShared rather than keeping a second reference to the
    ''' shared object.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Backing field for both ID and PartyAddressID. Both properties read and write this one value,
    ''' so a change made through either is visible through the other.
    ''' </summary>
    Protected _PartyAddressID As Integer = 0
    Protected _PartyID As Integer = 0
    Protected _ModifyByUserID As Integer = 0
    ''' <summary>
    ''' A fresh instance holds Date.MinValue here. Because the setter skips equal values, assigning
    ''' Date.MinValue to a new row calls no ValueChanged and raises no ModifyDateChanged.
    ''' </summary>
    Protected _ModifyDate As Date = Date.MinValue
    Protected _Active As Boolean = False
    ''' <summary>
    ''' Text fields start as String.Empty, not Nothing. Under Visual Basic string comparison Nothing
    ''' equals String.Empty, so assigning Nothing to a fresh instance is skipped and the field stays
    ''' String.Empty.
    ''' </summary>
    Protected _Address1 As String = String.Empty
    Protected _Address2 As String = String.Empty
    Protected _AddressType As String = String.Empty
    Protected _City As String = String.Empty
    Protected _Country As String = String.Empty
    ''' <summary>
    ''' Integer columns default to 0, so assigning 0 to a new instance is treated as no change by
    ''' its setter.
    ''' </summary>
    Protected _CourtID As Integer = 0
    Protected _CreatedWithinCaseID As Integer = 0
    Protected _State As String = String.Empty
    Protected _Zip As String = String.Empty

    ''' <summary>
    ''' Gets the cGlobal reference on this instance or the shared one.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' A cGlobal stored on this instance takes priority; the shared one is used only when
            ' none was stored.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                ' Reached after the parameterless constructor, after a constructor call whose
                ' pGlobal was Nothing or GlobalsShared, and after Dispose has cleared
                ' _GlobalClass.
                Return GlobalsShared
            End If
        End Get
    End Property

#Region " New and Initializers "

    ''' <summary>
    ''' Keeps pGlobal and pDB on the instance only when they differ from the shared objects, and
    ''' calls Init last so that Init sees both assignments.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Example: New(db, Nothing) and New(db, GlobalsShared) both leave _GlobalClass Nothing,
        ' and GlobalClass returns GlobalsShared either way. Only a separate cGlobal object is
        ' kept.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' Same rule for the database: _DB_ is assigned only for a non-null object other than
        ' DataBaseShared. This happens after MyBase.New has already been given pDB.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Init runs after both conditional assignments, so it observes _GlobalClass and _DB_ as
        ' this constructor left them.
        Me.Init()
    End Sub

    ''' <summary>
    ''' Leaves _GlobalClass Nothing, so GlobalClass returns GlobalsShared unless a subclass assigns
    ''' _GlobalClass.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.Init()
    End Sub

#End Region

#Region " Parent Collection Property "

    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.BrowsableAttribute(False)> _
    <DescriptionAttribute("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentPartyAddresses() As cPartyAddresses
        Get
            ' CType yields Nothing when ParentCollection is Nothing. It throws
            ' InvalidCastException when the parent is a collection of some other type.
            Return CType(Me.ParentCollection, cPartyAddresses)
        End Get
    End Property

#End Region

#Region " Properties "

    ''' <summary>
    ''' Gets or sets the ID value for the underlying database record
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            ' Reads the same field as PartyAddressID.
            Return _PartyAddressID
        End Get
        Set(ByVal Value As Integer)
            ' Writes the field directly. Unlike the PartyAddressID setter, it makes no equality
            ' check, does not call ValueChanged and raises no PartyAddressIDChanged.
            _PartyAddressID = Value
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PartyAddressID" field changes.</summary>
    Public Event PartyAddressIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="PartyAddressID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PartyAddressID")> _
    Public Overridable Property PartyAddressID() As Integer
        Get
            Return _PartyAddressID
        End Get
        Set(ByVal Value As Integer)
            ' Every column setter starts with this comparison. Assigning the current value
            ' therefore skips both ValueChanged and the change event.
            If _PartyAddressID <> Value Then
                ' Called while the field still holds the old value, with old and new values passed
                ' explicitly. ValueChanged runs even when _bSuppressDirty is set; only the event
                ' depends on that flag.
                Me.ValueChanged("PartyAddressID", _PartyAddressID, Value)
                _PartyAddressID = Value
                ' With _bSuppressDirty True, the field is still stored and ValueChanged still
                ' called, but PartyAddressIDChanged handlers are not notified.
                If Not Me._bSuppressDirty Then
                    RaiseEvent PartyAddressIDChanged(Me, System.EventArgs.Empty)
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
            If _PartyID <> Value Then
                Me.ValueChanged("PartyID", _PartyID, Value)
                _PartyID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PartyIDChanged(Me, System.EventArgs.Empty)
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
            If _ModifyByUserID <> Value Then
                ' Same order as every setter here: compare, report the change, store, then raise
                ' the event when not suppressed.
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
            ' Dates compare by full value including time of day. Changing 10:00 to 10:01 on the
            ' same day counts as a change, while assigning an identical Date does nothing.
            If _ModifyDate <> Value Then
                Me.ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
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
            ' On a new instance, assigning True reports a change from the default False, while
            ' assigning False does nothing.
            If _Active <> Value Then
                Me.ValueChanged("Active", _Active, Value)
                _Active = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent ActiveChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Address1" field changes.</summary>
    Public Event Address1Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="Address1", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Address1")> _
    Public Overridable Property Address1() As String
        Get
            Return _Address1
        End Get
        Set(ByVal Value As String)
            ' No length check is made here, so a value longer than the DBColumn MaxLength of 255
            ' is stored unchanged. Nothing assigned over String.Empty compares equal and is
            ' skipped.
            If _Address1 <> Value Then
                Me.ValueChanged("Address1", _Address1, Value)
                _Address1 = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent Address1Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Address2" field changes.</summary>
    Public Event Address2Changed As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="Address2", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Address2")> _
    Public Overridable Property Address2() As String
        Get
            Return _Address2
        End Get
        Set(ByVal Value As String)
            If _Address2 <> Value Then
                Me.ValueChanged("Address2", _Address2, Value)
                _Address2 = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent Address2Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "AddressType" field changes.</summary>
    Public Event AddressTypeChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="AddressType", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="AddressType")> _
    Public Overridable Property AddressType() As String
        Get
            Return _AddressType
        End Get
        Set(ByVal Value As String)
            ' Values are stored exactly as given, without trimming, so "Home" and "Home " are
            ' different values and switching between them raises AddressTypeChanged.
            If _AddressType <> Value Then
                Me.ValueChanged("AddressType", _AddressType, Value)
                _AddressType = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent AddressTypeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "City" field changes.</summary>
    Public Event CityChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="City", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="City")> _
    Public Overridable Property City() As String
        Get
            Return _City
        End Get
        Set(ByVal Value As String)
            If _City <> Value Then
                Me.ValueChanged("City", _City, Value)
                _City = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CityChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Country" field changes.</summary>
    Public Event CountryChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="Country", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Country")> _
    Public Overridable Property Country() As String
        Get
            Return _Country
        End Get
        Set(ByVal Value As String)
            If _Country <> Value Then
                Me.ValueChanged("Country", _Country, Value)
                _Country = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CountryChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CourtID" field changes.</summary>
    Public Event CourtIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="CourtID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CourtID")> _
    Public Overridable Property CourtID() As Integer
        Get
            Return _CourtID
        End Get
        Set(ByVal Value As Integer)
            ' Same integer rule as PartyID: 0 is the initial value, so the first nonzero
            ' assignment is the first change that is reported.
            If _CourtID <> Value Then
                Me.ValueChanged("CourtID", _CourtID, Value)
                _CourtID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CourtIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CreatedWithinCaseID" field changes.</summary>
    Public Event CreatedWithinCaseIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="CreatedWithinCaseID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CreatedWithinCaseID")> _
    Public Overridable Property CreatedWithinCaseID() As Integer
        Get
            Return _CreatedWithinCaseID
        End Get
        Set(ByVal Value As Integer)
            ' Like the other Int32 columns, any integer is accepted, including negative values and
            ' 0; there is no range check.
            If _CreatedWithinCaseID <> Value Then
                Me.ValueChanged("CreatedWithinCaseID", _CreatedWithinCaseID, Value)
                _CreatedWithinCaseID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CreatedWithinCaseIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "State" field changes.</summary>
    Public Event StateChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="State", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="State")> _
    Public Overridable Property State() As String
        Get
            Return _State
        End Get
        Set(ByVal Value As String)
            ' Text comparison follows Visual Basic string semantics, so replacing String.Empty
            ' with Nothing raises no StateChanged.
            If _State <> Value Then
                Me.ValueChanged("State", _State, Value)
                _State = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent StateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "Zip" field changes.</summary>
    Public Event ZipChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="Zip", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="Zip")> _
    Public Overridable Property Zip() As String
        Get
            Return _Zip
        End Get
        Set(ByVal Value As String)
            ' Like the other text columns, Zip is stored as given, with no format check and no
            ' length check.
            If _Zip <> Value Then
                Me.ValueChanged("Zip", _Zip, Value)
                _Zip = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent ZipChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base class disposes first, and _GlobalClass is cleared afterwards. During
        ' MyBase.Dispose, GlobalClass still returns the per-instance cGlobal.
        MyBase.Dispose(disposing)
        ' From here on, GlobalClass returns GlobalsShared.
        _GlobalClass = Nothing
    End Sub

End Class
