Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo
''' <summary>
''' Base row class for tblEfileParty: one field per column that cEfileParty and its callers use, with a change
''' event per field. The FENRIZATableInfo and DBColumn attributes give FENRIZABaseClassItem the table and
''' column names it builds its SELECT, INSERT, UPDATE and DELETE statements from.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblEfileParty", _
              "tblEfileParty", _
              FENRIZATableInfo.eClassType.Normal, _
              FENRIZATableInfo.eCollectionOrItem.Item, _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cEfileParty", _
              CollectionClassName:="cEfilePartys", _
              IsAdminClass:=False, _
              HasGlobalPointer:=True, _
              IsSettingsClass:=False)> _
<DescriptionAttribute("Individual Row Class for the tblEfileParty Table")> _
Partial Public MustInherit Class cBaseEfileParty
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Set only when the constructor receives a cGlobal other than GlobalsShared. Otherwise
    ''' GlobalClass uses the shared one.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Backing field for both ID and EfilePartyID. It stays 0 until a key is loaded or assigned,
    ''' and the child collections treat 0 as "not saved".
    ''' </summary>
    Protected _EfilePartyID As Integer = 0
    ''' <summary>
    ''' String columns start as String.Empty, never Nothing, so reading them on a new row gives "".
    ''' </summary>
    Protected _Address1 As String = String.Empty
    Protected _Address2 As String = String.Empty
    ''' <summary>
    ''' Integer columns start at 0 until set or loaded.
    ''' </summary>
    Protected _AttorneyID As Integer = 0
    Protected _BarNumber As String = String.Empty
    Protected _CasePartyTypeID As Integer = 0
    Protected _City As String = String.Empty
    ''' <summary>
    ''' Date columns start at Date.MinValue until set or loaded.
    ''' </summary>
    Protected _DOB As Date = Date.MinValue
    Protected _DOD As Date = Date.MinValue
    ''' <summary>
    ''' Bit columns start as False.
    ''' </summary>
    Protected _DefendantsAttorney As Boolean = False
    Protected _EfileID As Integer = 0
    Protected _EmailAddress As String = String.Empty
    Protected _FirstName As String = String.Empty
    Protected _LastOrBusinessName As String = String.Empty
    Protected _MiddleName As String = String.Empty
    Protected _NeedsInterpreterLanguage As String = String.Empty
    Protected _PartyID As Integer = 0
    Protected _PartyTypeCode As String = String.Empty
    Protected _PhoneNumber As String = String.Empty
    Protected _PlaintiffsAttorney As Boolean = False
    Protected _SSN As String = String.Empty
    Protected _State As String = String.Empty
    Protected _SuffixName As String = String.Empty
    Protected _Zip As String = String.Empty

    ''' <summary>
    ''' Gets the cGlobal reference on this instance or the shared one.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' An instance-level cGlobal wins. Otherwise the shared one is returned, so this
            ' property is not Nothing as long as GlobalsShared is set.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

#Region " New and Initializers "

    ''' <summary>
    ''' The base constructor gets pDB first. The overrides are kept only for non-null, non-shared
    ''' arguments, and Init runs after them.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' Passing DataBaseShared or Nothing leaves _DB_ as the base class set it.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        Me.Init()
    End Sub

    ''' <summary>
    ''' Builds a row with no instance global, so GlobalClass returns GlobalsShared.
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
    Public Overridable ReadOnly Property ParentEfilePartys() As cEfilePartys
        Get
            ' Returns Nothing when the row is not in a collection. If ParentCollection is some
            ' other collection type, CType throws InvalidCastException.
            Return CType(Me.ParentCollection, cEfilePartys)
        End Get
    End Property

#End Region

#Region " Properties "

    ''' <summary>
    ''' Gets or sets the ID value for the underlying database record
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            ' Reads the same field as EfilePartyID, so the two always agree.
            Return _EfilePartyID
        End Get
        Set(ByVal Value As Integer)
            ' Unlike the EfilePartyID setter, this writes the field directly. It does not call
            ' ValueChanged, check for equality or raise EfilePartyIDChanged.
            _EfilePartyID = Value
        End Set
    End Property

    ''' <summary>Event fired when the value in the "EfilePartyID" field changes.</summary>
    Public Event EfilePartyIDChanged As System.EventHandler

    ''' <summary>
    ''' This is the only column marked PrimaryKey:=True in this class. The child collection loads
    ''' depend on its value being above 0.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="EfilePartyID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EfilePartyID")> _
    Public Overridable Property EfilePartyID() As Integer
        Get
            Return _EfilePartyID
        End Get
        Set(ByVal Value As Integer)
            ' Setting the key to its current value, for example 12 to 12, does nothing. A
            ' different value goes through ValueChanged and then the event.
            If _EfilePartyID <> Value Then
                Me.ValueChanged("EfilePartyID", _EfilePartyID, Value)
                _EfilePartyID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent EfilePartyIDChanged(Me, System.EventArgs.Empty)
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
            ' Nothing and "" compare equal under VB string rules. Moving between them neither
            ' records a change nor raises Address1Changed.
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
                ' ValueChanged sees the old value before the overwrite. For example, "Suite 1" to
                ' "Suite 2" passes ("Address2", "Suite 1", "Suite 2").
                Me.ValueChanged("Address2", _Address2, Value)
                _Address2 = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent Address2Changed(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "AttorneyID" field changes.</summary>
    Public Event AttorneyIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="AttorneyID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="AttorneyID")> _
    Public Overridable Property AttorneyID() As Integer
        Get
            Return _AttorneyID
        End Get
        Set(ByVal Value As Integer)
            ' Repeating the same ID, such as 5 to 5, is a no-op, so assigning the same value again
            ' causes no side effects.
            If _AttorneyID <> Value Then
                Me.ValueChanged("AttorneyID", _AttorneyID, Value)
                _AttorneyID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent AttorneyIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "BarNumber" field changes.</summary>
    Public Event BarNumberChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="BarNumber", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="BarNumber")> _
    Public Overridable Property BarNumber() As String
        Get
            Return _BarNumber
        End Get
        Set(ByVal Value As String)
            ' This setter has no length check. A string longer than the DBColumn MaxLength of 255
            ' is stored in the field as given.
            If _BarNumber <> Value Then
                Me.ValueChanged("BarNumber", _BarNumber, Value)
                _BarNumber = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent BarNumberChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CasePartyTypeID" field changes.</summary>
    Public Event CasePartyTypeIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="CasePartyTypeID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CasePartyTypeID")> _
    Public Overridable Property CasePartyTypeID() As Integer
        Get
            Return _CasePartyTypeID
        End Get
        Set(ByVal Value As Integer)
            ' The order is: compare, report to ValueChanged, store, then raise the event when not
            ' suppressed.
            If _CasePartyTypeID <> Value Then
                Me.ValueChanged("CasePartyTypeID", _CasePartyTypeID, Value)
                _CasePartyTypeID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CasePartyTypeIDChanged(Me, System.EventArgs.Empty)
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
                ' When _bSuppressDirty is True, City still changes and ValueChanged still runs.
                ' Only CityChanged is skipped.
                If Not Me._bSuppressDirty Then
                    RaiseEvent CityChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "DOB" field changes.</summary>
    Public Event DOBChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="DOB", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DOB")> _
    Public Overridable Property DOB() As Date
        Get
            Return _DOB
        End Get
        Set(ByVal Value As Date)
            ' Dates compare by their full value including time. A fresh row holding Date.MinValue
            ' ignores an assignment of Date.MinValue, while 1980-01-01 00:00 versus 1980-01-01
            ' 00:01 counts as a change.
            If _DOB <> Value Then
                Me.ValueChanged("DOB", _DOB, Value)
                _DOB = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent DOBChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "DOD" field changes.</summary>
    Public Event DODChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="DOD", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DOD")> _
    Public Overridable Property DOD() As Date
        Get
            Return _DOD
        End Get
        Set(ByVal Value As Date)
            ' Same rules as DOB. Going back to Date.MinValue from a real date is a change and
            ' raises DODChanged.
            If _DOD <> Value Then
                Me.ValueChanged("DOD", _DOD, Value)
                _DOD = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent DODChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "DefendantsAttorney" field changes.</summary>
    Public Event DefendantsAttorneyChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Boolean, PrimaryKey:=False, Description:="DefendantsAttorney", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="DefendantsAttorney")> _
    Public Overridable Property DefendantsAttorney() As Boolean
        Get
            Return _DefendantsAttorney
        End Get
        Set(ByVal Value As Boolean)
            ' Each actual flip is recorded. Setting True, then False, then True calls ValueChanged
            ' three times and raises the event three times.
            If _DefendantsAttorney <> Value Then
                Me.ValueChanged("DefendantsAttorney", _DefendantsAttorney, Value)
                _DefendantsAttorney = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent DefendantsAttorneyChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "EfileID" field changes.</summary>
    Public Event EfileIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="EfileID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EfileID")> _
    Public Overridable Property EfileID() As Integer
        Get
            Return _EfileID
        End Get
        Set(ByVal Value As Integer)
            ' An integer column guarded only by equality. Zero is stored like any other value.
            If _EfileID <> Value Then
                Me.ValueChanged("EfileID", _EfileID, Value)
                _EfileID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent EfileIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "EmailAddress" field changes.</summary>
    Public Event EmailAddressChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="EmailAddress", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="EmailAddress")> _
    Public Overridable Property EmailAddress() As String
        Get
            Return _EmailAddress
        End Get
        Set(ByVal Value As String)
            ' Nothing is treated as equal to an empty address, so clearing an already-empty
            ' address is not recorded.
            If _EmailAddress <> Value Then
                Me.ValueChanged("EmailAddress", _EmailAddress, Value)
                _EmailAddress = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent EmailAddressChanged(Me, System.EventArgs.Empty)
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
            If _FirstName <> Value Then
                Me.ValueChanged("FirstName", _FirstName, Value)
                _FirstName = Value
                ' The event is raised after the field is assigned, so handlers reading FirstName
                ' get the new value.
                If Not Me._bSuppressDirty Then
                    RaiseEvent FirstNameChanged(Me, System.EventArgs.Empty)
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
            If _LastOrBusinessName <> Value Then
                ' An old value of "Smith" is passed to ValueChanged before "Smith Ltd" replaces
                ' it.
                Me.ValueChanged("LastOrBusinessName", _LastOrBusinessName, Value)
                _LastOrBusinessName = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent LastOrBusinessNameChanged(Me, System.EventArgs.Empty)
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
            If _MiddleName <> Value Then
                ' Assigning "" to a MiddleName that is already empty returns at once.
                Me.ValueChanged("MiddleName", _MiddleName, Value)
                _MiddleName = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent MiddleNameChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "NeedsInterpreterLanguage" field changes.</summary>
    Public Event NeedsInterpreterLanguageChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="NeedsInterpreterLanguage", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="NeedsInterpreterLanguage")> _
    Public Overridable Property NeedsInterpreterLanguage() As String
        Get
            Return _NeedsInterpreterLanguage
        End Get
        Set(ByVal Value As String)
            If _NeedsInterpreterLanguage <> Value Then
                ' Goes through the same change path as the other string columns. Events are held
                ' back while _bSuppressDirty is True.
                Me.ValueChanged("NeedsInterpreterLanguage", _NeedsInterpreterLanguage, Value)
                _NeedsInterpreterLanguage = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent NeedsInterpreterLanguageChanged(Me, System.EventArgs.Empty)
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
            ' The event fires only on a real change. Reassigning the loaded PartyID raises
            ' nothing.
            If _PartyID <> Value Then
                Me.ValueChanged("PartyID", _PartyID, Value)
                _PartyID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PartyIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PartyTypeCode" field changes.</summary>
    Public Event PartyTypeCodeChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="PartyTypeCode", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PartyTypeCode")> _
    Public Overridable Property PartyTypeCode() As String
        Get
            Return _PartyTypeCode
        End Get
        Set(ByVal Value As String)
            ' Equality decides whether anything happens. A differing code is recorded, stored and
            ' then announced.
            If _PartyTypeCode <> Value Then
                Me.ValueChanged("PartyTypeCode", _PartyTypeCode, Value)
                _PartyTypeCode = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PartyTypeCodeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PhoneNumber" field changes.</summary>
    Public Event PhoneNumberChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="PhoneNumber", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PhoneNumber")> _
    Public Overridable Property PhoneNumber() As String
        Get
            Return _PhoneNumber
        End Get
        Set(ByVal Value As String)
            ' Between ValueChanged and the event, the field already holds the new number.
            If _PhoneNumber <> Value Then
                Me.ValueChanged("PhoneNumber", _PhoneNumber, Value)
                _PhoneNumber = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PhoneNumberChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PlaintiffsAttorney" field changes.</summary>
    Public Event PlaintiffsAttorneyChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Boolean, PrimaryKey:=False, Description:="PlaintiffsAttorney", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="PlaintiffsAttorney")> _
    Public Overridable Property PlaintiffsAttorney() As Boolean
        Get
            Return _PlaintiffsAttorney
        End Get
        Set(ByVal Value As Boolean)
            ' Independent of DefendantsAttorney. Setting one flag does not touch the other.
            If _PlaintiffsAttorney <> Value Then
                Me.ValueChanged("PlaintiffsAttorney", _PlaintiffsAttorney, Value)
                _PlaintiffsAttorney = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PlaintiffsAttorneyChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "SSN" field changes.</summary>
    Public Event SSNChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="SSN", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SSN")> _
    Public Overridable Property SSN() As String
        Get
            Return _SSN
        End Get
        Set(ByVal Value As String)
            ' Goes through the same ValueChanged call as every other column. The old and new
            ' values are both passed to it.
            If _SSN <> Value Then
                Me.ValueChanged("SSN", _SSN, Value)
                _SSN = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent SSNChanged(Me, System.EventArgs.Empty)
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
            ' Nothing and String.Empty are equal here, so either one keeps an empty State
            ' unchanged.
            If _State <> Value Then
                Me.ValueChanged("State", _State, Value)
                _State = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent StateChanged(Me, System.EventArgs.Empty)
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
            ' The change event fires after the store and only when _bSuppressDirty is False.
            If _SuffixName <> Value Then
                Me.ValueChanged("SuffixName", _SuffixName, Value)
                _SuffixName = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent SuffixNameChanged(Me, System.EventArgs.Empty)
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
            ' A Zip of "12345" set to "12345" again records nothing. Any other value is recorded
            ' before the field changes.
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
        ' Runs the base dispose first and then drops the instance cGlobal reference, which makes
        ' GlobalClass fall back to GlobalsShared. The cGlobal itself is not disposed.
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
