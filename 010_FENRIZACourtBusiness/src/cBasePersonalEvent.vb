Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo
''' <summary>
''' Base row class for tblPersonalEvent: one field per column that cPersonalEvent and its callers use, with a change
''' event per field. The FENRIZATableInfo and DBColumn attributes give FENRIZABaseClassItem the table and
''' column names it builds its SELECT, INSERT, UPDATE and DELETE statements from.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblPersonalEvent", _
              "tblPersonalEvent", _
              FENRIZATableInfo.eClassType.Normal, _
              FENRIZATableInfo.eCollectionOrItem.Item, _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cPersonalEvent", _
              CollectionClassName:="cPersonalEvents", _
              IsAdminClass:=False, _
              HasGlobalPointer:=True, _
              IsSettingsClass:=False)> _
<DescriptionAttribute("Individual Row Class for the tblPersonalEvent Table")> _
Public MustInherit Class cBasePersonalEvent
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Holds a cGlobal only when the constructor receives one other than GlobalsShared. Otherwise
    ''' it stays Nothing and GlobalClass falls back to the shared instance. Dispose clears it again.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' PersonalEventID and ID both read and write this one field, so writing through either changes
    ''' what both return. 0 is its value before any load or assignment.
    ''' </summary>
    Protected _PersonalEventID As Integer = 0
    ''' <summary>
    ''' Date is a value type, so these columns start at Date.MinValue instead of Nothing. On a new
    ''' object, assigning Date.MinValue matches the field, so the setter does nothing and raises no
    ''' event.
    ''' </summary>
    Protected _DateTimeOf As Date = Date.MinValue
    Protected _EndDateTime As Date = Date.MinValue
    Protected _EndDateTimeOf As Date = Date.MinValue
    Protected _PartyID As Integer = 0
    Protected _StartDateTime As Date = Date.MinValue

    ''' <summary>
    ''' Gets the cGlobal reference on this instance or the shared one.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The per-instance reference wins. An object built with the parameterless constructor,
            ' or given GlobalsShared or Nothing, reads GlobalsShared here.
            If _GlobalClass IsNot Nothing Then
                Return _GlobalClass
            Else
                Return GlobalsShared
            End If
        End Get
    End Property

#Region " New and Initializers "

    ''' <summary>
    ''' The base receives pDB first. The two checks below then store per-instance references only
    ''' when they differ from the shared ones. Init runs last, so it can see both.
    ''' </summary>
    Public Sub New(ByVal pDB As FENRIZADataBase, ByVal pGlobal As cGlobal)
        MyBase.New(pDB)
        ' Passing GlobalsShared or Nothing leaves _GlobalClass at Nothing, and GlobalClass then
        ' returns GlobalsShared in both cases.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' The database reference follows the same rule: only a pDB that is neither Nothing nor
        ' DataBaseShared is stored in _DB_.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        Me.Init()
    End Sub

    ''' <summary>
    ''' No database or global reference of its own is stored here, so GlobalClass returns
    ''' GlobalsShared for objects built this way.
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
    Public Overridable ReadOnly Property ParentPersonalEvents() As cPersonalEvents
        Get
            ' CType returns Nothing when the item has no ParentCollection. It throws
            ' InvalidCastException when the parent is a collection of any type other than
            ' cPersonalEvents.
            Return CType(Me.ParentCollection, cPersonalEvents)
        End Get
    End Property

#End Region

#Region " Properties "

    ''' <summary>
    ''' Gets or sets the ID value for the underlying database record
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _PersonalEventID
        End Get
        Set(ByVal Value As Integer)
            ' This setter writes the key field directly. Unlike the PersonalEventID setter, it
            ' neither calls ValueChanged nor raises PersonalEventIDChanged, so a key assigned
            ' through ID is not reported as a change.
            _PersonalEventID = Value
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PersonalEventID" field changes.</summary>
    Public Event PersonalEventIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="PersonalEventID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PersonalEventID")> _
    Public Overridable Property PersonalEventID() As Integer
        Get
            Return _PersonalEventID
        End Get
        Set(ByVal Value As Integer)
            ' If the new value equals the current one, the setter does nothing. Reassigning the
            ' current key therefore neither reports a change nor raises the event.
            If _PersonalEventID <> Value Then
                ' ValueChanged is called before the field is overwritten, so it receives the old
                ' and new values while the field still holds the old one.
                Me.ValueChanged("PersonalEventID", _PersonalEventID, Value)
                _PersonalEventID = Value
                ' When _bSuppressDirty is set, the value is still stored and still passed to
                ' ValueChanged. Only the PersonalEventIDChanged event is withheld.
                If Not Me._bSuppressDirty Then
                    RaiseEvent PersonalEventIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "DateTimeOf" field changes.</summary>
    Public Event DateTimeOfChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="DateTimeOf", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="DateTimeOf")> _
    Public Overridable Property DateTimeOf() As Date
        Get
            Return _DateTimeOf
        End Get
        Set(ByVal Value As Date)
            ' Date comparison includes the time of day. Moving DateTimeOf from 09:00 to 09:30 on
            ' the same day counts as a change and raises DateTimeOfChanged.
            If _DateTimeOf <> Value Then
                Me.ValueChanged("DateTimeOf", _DateTimeOf, Value)
                _DateTimeOf = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent DateTimeOfChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "EndDateTime" field changes.</summary>
    Public Event EndDateTimeChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="EndDateTime", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="EndDateTime")> _
    Public Overridable Property EndDateTime() As Date
        Get
            Return _EndDateTime
        End Get
        Set(ByVal Value As Date)
            ' EndDateTime and EndDateTimeOf are separate columns with separate fields. Setting one
            ' never changes or reports the other.
            If _EndDateTime <> Value Then
                Me.ValueChanged("EndDateTime", _EndDateTime, Value)
                _EndDateTime = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent EndDateTimeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "EndDateTimeOf" field changes.</summary>
    Public Event EndDateTimeOfChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="EndDateTimeOf", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="EndDateTimeOf")> _
    Public Overridable Property EndDateTimeOf() As Date
        Get
            Return _EndDateTimeOf
        End Get
        Set(ByVal Value As Date)
            If _EndDateTimeOf <> Value Then
                Me.ValueChanged("EndDateTimeOf", _EndDateTimeOf, Value)
                _EndDateTimeOf = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent EndDateTimeOfChanged(Me, System.EventArgs.Empty)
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
            ' A new object already holds PartyID 0, so assigning 0 is skipped. Assigning 42 stores
            ' it, calls ValueChanged with 0 and 42, and raises PartyIDChanged.
            If _PartyID <> Value Then
                Me.ValueChanged("PartyID", _PartyID, Value)
                _PartyID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PartyIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "StartDateTime" field changes.</summary>
    Public Event StartDateTimeChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="StartDateTime", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="StartDateTime")> _
    Public Overridable Property StartDateTime() As Date
        Get
            Return _StartDateTime
        End Get
        Set(ByVal Value As Date)
            ' StartDateTime and EndDateTime are set independently. Nothing here stops an end
            ' earlier than the start.
            If _StartDateTime <> Value Then
                Me.ValueChanged("StartDateTime", _StartDateTime, Value)
                _StartDateTime = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent StartDateTimeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Base disposal runs first. Only after it returns is the per-instance global dropped, and from
    ''' then on GlobalClass returns GlobalsShared.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
