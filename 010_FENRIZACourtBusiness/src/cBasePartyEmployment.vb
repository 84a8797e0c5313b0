Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo
''' <summary>
''' Base row class for tblPartyEmployment: one field per column that cPartyEmployment and its callers use, with a change
''' event per field. The FENRIZATableInfo and DBColumn attributes give FENRIZABaseClassItem the table and
''' column names it builds its SELECT, INSERT, UPDATE and DELETE statements from.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblPartyEmployment", _
              "tblPartyEmployment", _
              FENRIZATableInfo.eClassType.Normal, _
              FENRIZATableInfo.eCollectionOrItem.Item, _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cPartyEmployment", _
              CollectionClassName:="cPartyEmployments", _
              IsAdminClass:=False, _
              HasGlobalPointer:=True, _
              IsSettingsClass:=False)> _
<DescriptionAttribute("Individual Row Class for the tblPartyEmployment Table")> _
Public MustInherit Class cBasePartyEmployment
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Stays Nothing unless the two-argument constructor receives a cGlobal other than
    ''' GlobalsShared; while it is Nothing, GlobalClass hands out GlobalsShared instead.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Shared by ID and PartyEmploymentID: writing either changes what both return, but only the
    ''' PartyEmploymentID setter goes through ValueChanged and the change event.
    ''' </summary>
    Protected _PartyEmploymentID As Integer = 0
    ''' <summary>
    ''' String columns start as String.Empty rather than Nothing, so a new row's setters compare
    ''' against an empty string; assigning "" or Nothing to a fresh row counts as no change and
    ''' raises nothing.
    ''' </summary>
    Protected _ActivityType As String = String.Empty
    Protected _Address1 As String = String.Empty
    Protected _Address2 As String = String.Empty
    Protected _City As String = String.Empty
    ''' <summary>
    ''' Integer columns start at 0, so setting 0 on a new row leaves it unchanged and raises no
    ''' event.
    ''' </summary>
    Protected _EmployerID As Integer = 0
    Protected _Name As String = String.Empty
    Protected _PartyID As Integer = 0
    ''' <summary>
    ''' Starts at Date.MinValue; the StartDate setter treats assigning that same value as no change.
    ''' </summary>
    Protected _StartDate As Date = Date.MinValue
    Protected _State As String = String.Empty
    Protected _Zip As String = String.Empty

    ''' <summary>
    ''' Gets the cGlobal reference on this instance or the shared one.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' Checked on every read, so once _GlobalClass is cleared (as Dispose does) later reads
            ' fall back to GlobalsShared rather than return Nothing.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

#Region " New and Initializers "

    ''' <summary>
    ''' Used when the caller supplies its own database and globals; MyBase.New receives pDB whatever
    ''' it is, and the checks below decide whether this instance also keeps its own references.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Passing Nothing or GlobalsShared itself stores nothing, so _GlobalClass keeps its
        ' Nothing default and GlobalClass resolves to the shared instance.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' Likewise _DB_ is written only for a database other than DataBaseShared; passing Nothing
        ' or the shared one leaves _DB_ as the base constructor left it.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Init runs only after both references are settled, so an override of Init sees the
        ' per-instance globals and database.
        Me.Init()
    End Sub

    ''' <summary>
    ''' Parameterless form: neither reference is stored here, so GlobalClass returns GlobalsShared
    ''' unless _GlobalClass is set later.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.Init()
    End Sub

#End Region

#Region " Parent Collection Property "

    ''' <summary>
    ''' Casts ParentCollection to cPartyEmployments: Nothing when the row has no parent collection,
    ''' an InvalidCastException when the parent is a different collection type.
    ''' </summary>
    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.BrowsableAttribute(False)> _
    <DescriptionAttribute("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentPartyEmployments() As cPartyEmployments
        Get
            Return CType(Me.ParentCollection, cPartyEmployments)
        End Get
    End Property

#End Region

#Region " Properties "

    ''' <summary>
    ''' Gets or sets the ID value for the underlying database record
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            ' Reads the primary-key field directly, so it always equals PartyEmploymentID.
            Return _PartyEmploymentID
        End Get
        Set(ByVal Value As Integer)
            ' Writes the key without calling ValueChanged or raising PartyEmploymentIDChanged, so
            ' anything watching those sees nothing when the key is assigned through ID.
            _PartyEmploymentID = Value
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PartyEmploymentID" field changes.</summary>
    Public Event PartyEmploymentIDChanged As System.EventHandler

    ''' <summary>
    ''' The only column here marked PrimaryKey:=True; its setter still lets callers change it like
    ''' any other field.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="PartyEmploymentID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PartyEmploymentID")> _
    Public Overridable Property PartyEmploymentID() As Integer
        Get
            Return _PartyEmploymentID
        End Get
        Set(ByVal Value As Integer)
            ' Pattern shared by every column setter below: an equal value returns at once;
            ' otherwise ValueChanged gets the old and new values before the field is overwritten,
            ' then the event fires. ValueChanged runs even while _bSuppressDirty is True, so only
            ' the event is held back.
            If _PartyEmploymentID <> Value Then
                Me.ValueChanged("PartyEmploymentID", _PartyEmploymentID, Value)
                _PartyEmploymentID = Value
                If Not Me._bSuppressDirty Then
                    ' Raised after the assignment, so a handler reading PartyEmploymentID already
                    ' sees the new value.
                    RaiseEvent PartyEmploymentIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "ActivityType" field changes.</summary>
    Public Event ActivityTypeChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="ActivityType", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="ActivityType")> _
    Public Overridable Property ActivityType() As String
        Get
            Return _ActivityType
        End Get
        Set(ByVal Value As String)
            ' VB string comparison treats Nothing as equal to "", so with _ActivityType at
            ' String.Empty assigning Nothing is skipped; assigning Nothing over "Clerk", however,
            ' passes the check and stores Nothing.
            If _ActivityType <> Value Then
                Me.ValueChanged("ActivityType", _ActivityType, Value)
                _ActivityType = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent ActivityTypeChanged(Me, System.EventArgs.Empty)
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
            ' Worked case: changing Address1 from "" to "A" calls ValueChanged("Address1", "",
            ' "A"), stores "A", then raises Address1Changed unless suppressed.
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

    ''' <summary>Event fired when the value in the "City" field changes.</summary>
    Public Event CityChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="City", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="City")> _
    Public Overridable Property City() As String
        Get
            Return _City
        End Get
        Set(ByVal Value As String)
            ' While _bSuppressDirty is True the new city is still stored and ValueChanged still
            ' runs; only CityChanged is withheld.
            If _City <> Value Then
                Me.ValueChanged("City", _City, Value)
                _City = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CityChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "EmployerID" field changes.</summary>
    Public Event EmployerIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="EmployerID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="EmployerID")> _
    Public Overridable Property EmployerID() As Integer
        Get
            Return _EmployerID
        End Get
        Set(ByVal Value As Integer)
            ' Plain integer comparison: setting EmployerID to 7 when it already holds 7 does
            ' nothing, so handlers see only real changes.
            If _EmployerID <> Value Then
                Me.ValueChanged("EmployerID", _EmployerID, Value)
                _EmployerID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent EmployerIDChanged(Me, System.EventArgs.Empty)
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
            ' Same string rules as ActivityType: Nothing and "" compare equal, so switching
            ' between them raises no NameChanged.
            If _Name <> Value Then
                Me.ValueChanged("Name", _Name, Value)
                _Name = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent NameChanged(Me, System.EventArgs.Empty)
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
            ' Setting PartyID from 0 to 15 sends ValueChanged("PartyID", 0, 15) and, unless
            ' suppressed, PartyIDChanged.
            If _PartyID <> Value Then
                Me.ValueChanged("PartyID", _PartyID, Value)
                _PartyID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PartyIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "StartDate" field changes.</summary>
    Public Event StartDateChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="StartDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="StartDate")> _
    Public Overridable Property StartDate() As Date
        Get
            Return _StartDate
        End Get
        Set(ByVal Value As Date)
            ' Date inequality compares the full value including time of day, so the same calendar
            ' day with a different time counts as a change.
            If _StartDate <> Value Then
                Me.ValueChanged("StartDate", _StartDate, Value)
                _StartDate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent StartDateChanged(Me, System.EventArgs.Empty)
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
            ' A state value of "" replacing Nothing, or the reverse, is not treated as a change.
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
            ' Held as a string, so a value such as "01234" keeps its leading zero; the usual skip
            ' for equal strings applies.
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

    ''' <summary>
    ''' The base dispose runs first; clearing _GlobalClass afterwards makes GlobalClass return
    ''' GlobalsShared from then on.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
