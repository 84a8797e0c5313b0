Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo
''' <summary>
''' Base row class for tblPartyNotification: one field per column that cPartyNotification and its callers use, with a change
''' event per field. The FENRIZATableInfo and DBColumn attributes give FENRIZABaseClassItem the table and
''' column names it builds its SELECT, INSERT, UPDATE and DELETE statements from.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblPartyNotification", _
              "tblPartyNotification", _
              FENRIZATableInfo.eClassType.Normal, _
              FENRIZATableInfo.eCollectionOrItem.Item, _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cPartyNotification", _
              CollectionClassName:="cPartyNotifications", _
              IsAdminClass:=False, _
              HasGlobalPointer:=True, _
              IsSettingsClass:=False)> _
<DescriptionAttribute("Individual Row Class for the tblPartyNotification Table")> _
Public MustInherit Class cBasePartyNotification
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Held only for a distinct cGlobal passed to the two-argument constructor; otherwise
    ''' GlobalClass uses GlobalsShared.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' Key field written by both ID and PartyNotificationID; 0 until assigned.
    ''' </summary>
    Protected _PartyNotificationID As Integer = 0
    ''' <summary>
    ''' CaseID and PartyID both default to 0 and are plain integers here. No link between them is
    ''' checked in this class.
    ''' </summary>
    Protected _CaseID As Integer = 0
    ''' <summary>
    ''' NotificationMessage and NotificationTitle start as "", so a new row returns empty text
    ''' rather than Nothing.
    ''' </summary>
    Protected _NotificationMessage As String = String.Empty
    Protected _NotificationTitle As String = String.Empty
    Protected _PartyID As Integer = 0

    ''' <summary>
    ''' Gets the cGlobal reference on this instance or the shared one.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' The instance reference comes first and the shared fallback second. Dispose returns
            ' the row to the fallback.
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
        ' A cGlobal identical to GlobalsShared is not kept, so it never counts as a per-row
        ' override.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' Checks pDB against DataBaseShared and Nothing before storing it in _DB_, in the same way
        ' as the cGlobal check above.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Called after both checks, so Init runs with the final references in place.
        Me.Init()
    End Sub

    Public Sub New()
        ' Only the base constructor and Init run; neither reference is stored.
        MyBase.New()
        Me.Init()
    End Sub

#End Region

#Region " Parent Collection Property "

    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.BrowsableAttribute(False)> _
    <DescriptionAttribute("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentPartyNotifications() As cPartyNotifications
        Get
            ' Nothing for a row outside any collection, and InvalidCastException if
            ' ParentCollection is not a cPartyNotifications.
            Return CType(Me.ParentCollection, cPartyNotifications)
        End Get
    End Property

#End Region

#Region " Properties "

    ''' <summary>
    ''' Gets or sets the ID value for the underlying database record
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            Return _PartyNotificationID
        End Get
        Set(ByVal Value As Integer)
            ' Assigns the key without calling ValueChanged or raising PartyNotificationIDChanged,
            ' so only writes through PartyNotificationID pass through the change path.
            _PartyNotificationID = Value
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PartyNotificationID" field changes.</summary>
    Public Event PartyNotificationIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="PartyNotificationID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PartyNotificationID")> _
    Public Overridable Property PartyNotificationID() As Integer
        Get
            Return _PartyNotificationID
        End Get
        Set(ByVal Value As Integer)
            ' An unchanged key makes this setter a no-op.
            If _PartyNotificationID <> Value Then
                ' ValueChanged sees the key while it still holds the old number.
                Me.ValueChanged("PartyNotificationID", _PartyNotificationID, Value)
                _PartyNotificationID = Value
                If Not Me._bSuppressDirty Then
                    ' Handlers run inside the setter after the key is stored, so an exception in a
                    ' handler leaves the new key in place.
                    RaiseEvent PartyNotificationIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "CaseID" field changes.</summary>
    Public Event CaseIDChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=False, Description:="CaseID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="CaseID")> _
    Public Overridable Property CaseID() As Integer
        Get
            Return _CaseID
        End Get
        Set(ByVal Value As Integer)
            ' For example, CaseID 0 set to 42 calls ValueChanged("CaseID", 0, 42), stores 42, then
            ' raises CaseIDChanged unless _bSuppressDirty is True.
            If _CaseID <> Value Then
                Me.ValueChanged("CaseID", _CaseID, Value)
                _CaseID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent CaseIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "NotificationMessage" field changes.</summary>
    Public Event NotificationMessageChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="NotificationMessage", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="NotificationMessage")> _
    Public Overridable Property NotificationMessage() As String
        Get
            Return _NotificationMessage
        End Get
        Set(ByVal Value As String)
            ' Nothing counts as equal to "", so assigning Nothing to a fresh NotificationMessage
            ' is ignored. Assigning Nothing over existing text does store Nothing.
            If _NotificationMessage <> Value Then
                Me.ValueChanged("NotificationMessage", _NotificationMessage, Value)
                ' Stored at any length; the attribute's MaxLength of 255 is not applied here.
                _NotificationMessage = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent NotificationMessageChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "NotificationTitle" field changes.</summary>
    Public Event NotificationTitleChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="NotificationTitle", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="NotificationTitle")> _
    Public Overridable Property NotificationTitle() As String
        Get
            Return _NotificationTitle
        End Get
        Set(ByVal Value As String)
            ' Same guard as NotificationMessage: an unchanged title produces no ValueChanged call.
            If _NotificationTitle <> Value Then
                Me.ValueChanged("NotificationTitle", _NotificationTitle, Value)
                _NotificationTitle = Value
                ' With _bSuppressDirty True, the title still changes but NotificationTitleChanged
                ' is not raised.
                If Not Me._bSuppressDirty Then
                    RaiseEvent NotificationTitleChanged(Me, System.EventArgs.Empty)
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
            ' Only a different PartyID reaches ValueChanged and the event.
            If _PartyID <> Value Then
                Me.ValueChanged("PartyID", _PartyID, Value)
                _PartyID = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PartyIDChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Base disposal runs first. The per-row cGlobal is then released, and GlobalClass reverts
        ' to GlobalsShared.
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
