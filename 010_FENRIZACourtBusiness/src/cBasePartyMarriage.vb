Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo
''' <summary>
''' Base row class for tblPartyMarriage: one field per column that cPartyMarriage and its callers use, with a change
''' event per field. The FENRIZATableInfo and DBColumn attributes give FENRIZABaseClassItem the table and
''' column names it builds its SELECT, INSERT, UPDATE and DELETE statements from.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblPartyMarriage", _
              "tblPartyMarriage", _
              FENRIZATableInfo.eClassType.Normal, _
              FENRIZATableInfo.eCollectionOrItem.Item, _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cPartyMarriage", _
              CollectionClassName:="cPartyMarriages", _
              IsAdminClass:=False, _
              HasGlobalPointer:=True, _
              IsSettingsClass:=False)> _
<DescriptionAttribute("Individual Row Class for the tblPartyMarriage Table")> _
Public MustInherit Class cBasePartyMarriage
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Stays Nothing unless the two-argument constructor got a cGlobal other than GlobalsShared.
    ''' GlobalClass reads it first, and Dispose clears it again.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Shared by ID and PartyMarriageID, so writing either property changes the key the other one
    ''' returns. It is 0 until a value is assigned.
    ''' </summary>
    Protected _PartyMarriageID As Integer = 0
    ''' <summary>
    ''' Date.MinValue marks an unset date. Assigning Date.MinValue to MarriageDate on a new row
    ''' fails the inequality check in the setter, so nothing is recorded and no event fires.
    ''' </summary>
    Protected _MarriageDate As Date = Date.MinValue
    Protected _PartyID As Integer = 0
    ''' <summary>
    ''' Initialized to an empty string, so the SpouseName getter returns "" rather than Nothing on a
    ''' new row.
    ''' </summary>
    Protected _SpouseName As String = String.Empty

    ''' <summary>
    ''' Gets the cGlobal reference on this instance or the shared one.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' A per-instance cGlobal takes precedence. Rows built with the parameterless
            ' constructor, or given GlobalsShared itself, resolve to GlobalsShared.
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
        ' Passing Nothing or GlobalsShared itself leaves _GlobalClass Nothing, so a row holds only
        ' a cGlobal that differs from the shared one.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' The same filter applies to the database. _DB_ is set only for a non-Nothing
        ' FENRIZADataBase that is not DataBaseShared, and only after MyBase.New(pDB) has run.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' VB runs the field initializers right after MyBase.New, so Init sees the declared
        ' defaults plus both stored references. Calling it before the checks above would miss
        ' _GlobalClass and _DB_.
        Me.Init()
    End Sub

    Public Sub New()
        ' No reference is stored here, so GlobalClass falls back to GlobalsShared for rows made
        ' this way.
        MyBase.New()
        Me.Init()
    End Sub

#End Region

#Region " Parent Collection Property "

    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.BrowsableAttribute(False)> _
    <DescriptionAttribute("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentPartyMarriages() As cPartyMarriages
        Get
            ' Returns Nothing when the row has no parent collection. A parent of another
            ' collection type makes CType throw InvalidCastException.
            Return CType(Me.ParentCollection, cPartyMarriages)
        End Get
    End Property

#End Region

#Region " Properties "

    ''' <summary>
    ''' Gets or sets the ID value for the underlying database record
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _PartyMarriageID
        End Get
        Set(ByVal Value As Integer)
            ' Direct write with no ValueChanged call and no PartyMarriageIDChanged event. After ID
            ' = 7, setting PartyMarriageID = 7 finds the values equal and records nothing.
            _PartyMarriageID = Value
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PartyMarriageID" field changes.</summary>
    Public Event PartyMarriageIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="PartyMarriageID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PartyMarriageID")> _
    Public Overridable Property PartyMarriageID() As Integer
        Get
            Return _PartyMarriageID
        End Get
        Set(ByVal Value As Integer)
            ' Re-assigning the current key ends here, with no ValueChanged call and no event.
            If _PartyMarriageID <> Value Then
                ' The old value is passed while the field still holds it. Assigning first would
                ' send the new value as both old and new.
                Me.ValueChanged("PartyMarriageID", _PartyMarriageID, Value)
                _PartyMarriageID = Value
                ' With _bSuppressDirty set, the field is still updated and ValueChanged is still
                ' called; only PartyMarriageIDChanged is skipped.
                If Not Me._bSuppressDirty Then
                    RaiseEvent PartyMarriageIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "MarriageDate" field changes.</summary>
    Public Event MarriageDateChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="MarriageDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="MarriageDate")> _
    Public Overridable Property MarriageDate() As Date
        Get
            Return _MarriageDate
        End Get
        Set(ByVal Value As Date)
            ' Date inequality compares ticks, so two values on the same day that differ only in
            ' time of day count as a change.
            If _MarriageDate <> Value Then
                Me.ValueChanged("MarriageDate", _MarriageDate, Value)
                _MarriageDate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent MarriageDateChanged(Me, System.EventArgs.Empty)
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
                ' Worked case: PartyID 0 set to 12 calls ValueChanged("PartyID", 0, 12), stores
                ' 12, then raises PartyIDChanged unless _bSuppressDirty is True.
                Me.ValueChanged("PartyID", _PartyID, Value)
                _PartyID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PartyIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "SpouseName" field changes.</summary>
    Public Event SpouseNameChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="SpouseName", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="SpouseName")> _
    Public Overridable Property SpouseName() As String
        Get
            Return _SpouseName
        End Get
        Set(ByVal Value As String)
            ' VB string comparison treats Nothing as equal to "", so assigning Nothing while the
            ' field holds "" changes nothing and the field keeps "".
            If _SpouseName <> Value Then
                Me.ValueChanged("SpouseName", _SpouseName, Value)
                _SpouseName = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent SpouseNameChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The base is disposed first. Once _GlobalClass is cleared, GlobalClass returns
        ' GlobalsShared for any later read.
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
