Imports FENRIZA.SharedRemoting
Imports FENRIZA.SharedRemoting.Attributes
Imports System.ComponentModel
Imports ElvaRo
''' <summary>
''' Base row class for tblPartyPhone: one field per column that cPartyPhone and its callers use, with a change
''' event per field. The FENRIZATableInfo and DBColumn attributes give FENRIZABaseClassItem the table and
''' column names it builds its SELECT, INSERT, UPDATE and DELETE statements from.
''' </summary>
<Serializable()> _
<FENRIZATableInfo("tblPartyPhone", _
              "tblPartyPhone", _
              FENRIZATableInfo.eClassType.Normal, _
              FENRIZATableInfo.eCollectionOrItem.Item, _
              ExcludeAudit:=False, _
              ExcludeModify:=False, _
              SingleClassName:="cPartyPhone", _
              CollectionClassName:="cPartyPhones", _
              IsAdminClass:=False, _
              HasGlobalPointer:=True, _
              IsSettingsClass:=False)> _
<DescriptionAttribute("Individual Row Class for the tblPartyPhone Table")> _
Public MustInherit Class cBasePartyPhone
    Inherits FENRIZABaseClassItem

    ''' <summary>
    ''' Set only when the constructor is given a cGlobal other than GlobalsShared. While it is
    ''' Nothing, the GlobalClass property returns GlobalsShared, and Dispose sets it back to
    ''' Nothing.
    ''' </summary>
    Protected _GlobalClass As cGlobal = Nothing
    ''' <summary>
    ''' ID and PartyPhoneID both read and write this one field. The ID setter assigns it directly,
    ''' without the ValueChanged call or the PartyPhoneIDChanged event that the PartyPhoneID setter
    ''' makes.
    ''' </summary>
    Protected _PartyPhoneID As Integer = 0
    Protected _PartyID As Integer = 0
    ''' <summary>
    ''' Strings start as String.Empty rather than Nothing. The setters compare with VB's &lt;&gt;
    ''' operator, which treats Nothing and "" as equal, so assigning Nothing to a field holding ""
    ''' counts as no change.
    ''' </summary>
    Protected _PhoneNumber As String = String.Empty
    Protected _PhoneType As String = String.Empty
    Protected _OptIn As Boolean = False
    ''' <summary>
    ''' Both date fields start at Date.MinValue. On a new instance, assigning Date.MinValue
    ''' therefore fails the &lt;&gt; test and neither records a change nor raises an event.
    ''' </summary>
    Protected _OptOutDate As Date = Date.MinValue
    Protected _ModifyByUserID As Integer = 0
    Protected _ModifyDate As Date = Date.MinValue

    ''' <summary>
    ''' Gets the cGlobal reference on this instance or the shared one.
    ''' </summary>
    Public ReadOnly Property GlobalClass() As cGlobal
        Get
            ' A reference stored on this instance wins; otherwise every caller gets the shared
            ' cGlobal. That includes instances built with the parameterless constructor and
            ' instances that have been disposed.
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
        ' Passing Nothing or GlobalsShared itself leaves _GlobalClass empty, so GlobalClass keeps
        ' resolving to GlobalsShared instead of holding its own copy of the shared reference.
        If pGlobal IsNot Nothing AndAlso pGlobal IsNot GlobalsShared Then
            _GlobalClass = pGlobal
        End If
        ' The database gets the same treatment after MyBase.New(pDB): _DB_ is assigned here only
        ' when pDB is neither Nothing nor DataBaseShared.
        If pDB IsNot DataBaseShared AndAlso pDB IsNot Nothing Then
            _DB_ = pDB
        End If
        ' Init runs after both references are stored, so anything it does already sees the
        ' instance's own cGlobal and database.
        Me.Init()
    End Sub

    ''' <summary>
    ''' Used when no database or cGlobal is supplied. _GlobalClass stays Nothing and GlobalClass
    ''' answers with GlobalsShared.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.Init()
    End Sub

#End Region

#Region " Parent Collection Property "

    ''' <summary>
    ''' CType returns Nothing when ParentCollection is Nothing. It throws InvalidCastException when
    ''' ParentCollection holds a collection that is not a cPartyPhones.
    ''' </summary>
    <System.ComponentModel.Bindable(False)> _
    <System.ComponentModel.BrowsableAttribute(False)> _
    <DescriptionAttribute("Parent Type Collection, if Available")> _
    Public Overridable ReadOnly Property ParentPartyPhones() As cPartyPhones
        Get
            Return CType(Me.ParentCollection, cPartyPhones)
        End Get
    End Property

#End Region

#Region " Properties "

    ''' <summary>
    ''' Gets or sets the ID value for the underlying database record
    ''' </summary>
    Public Overrides Property ID() As Integer
        Get
            ' Because PartyPhoneID reads the same field, a value set through either property is
            ' immediately visible through the other.
            Return _PartyPhoneID
        End Get
        Set(ByVal Value As Integer)
            _PartyPhoneID = Value
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PartyPhoneID" field changes.</summary>
    Public Event PartyPhoneIDChanged As System.EventHandler

    ''' <summary>
    ''' Every column setter below follows the same order: compare, call ValueChanged, assign, then
    ''' raise the event. For example, with _PartyPhoneID at 5, assigning 5 does nothing; assigning 7
    ''' calls ValueChanged("PartyPhoneID", 5, 7), stores 7, then raises PartyPhoneIDChanged.
    ''' </summary>
    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Int32, PrimaryKey:=True, Description:="PartyPhoneID", MaxLength:=4, DefaultValue:="", NativeType:="int", OBTS:=False, ColumnName:="PartyPhoneID")> _
    Public Overridable Property PartyPhoneID() As Integer
        Get
            Return _PartyPhoneID
        End Get
        Set(ByVal Value As Integer)
            If _PartyPhoneID <> Value Then
                ' ValueChanged is called before the assignment so it receives the old value.
                ' Moving it after the assignment would pass the new value as both old and new.
                Me.ValueChanged("PartyPhoneID", _PartyPhoneID, Value)
                _PartyPhoneID = Value
                ' _bSuppressDirty only silences the per-field event. The field is still assigned
                ' and ValueChanged has already been called.
                If Not Me._bSuppressDirty Then
                    RaiseEvent PartyPhoneIDChanged(Me, System.EventArgs.Empty)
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

    ''' <summary>Event fired when the value in the "PhoneNumber" field changes.</summary>
    Public Event PhoneNumberChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="PhoneNumber", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PhoneNumber")> _
    Public Overridable Property PhoneNumber() As String
        Get
            Return _PhoneNumber
        End Get
        Set(ByVal Value As String)
            ' Because of VB string comparison, going from "" to Nothing (or back) skips
            ' ValueChanged and the event. Going from "555" to "" does trigger both.
            If _PhoneNumber <> Value Then
                Me.ValueChanged("PhoneNumber", _PhoneNumber, Value)
                _PhoneNumber = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PhoneNumberChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "PhoneType" field changes.</summary>
    Public Event PhoneTypeChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.AnsiString, PrimaryKey:=False, Description:="PhoneType", MaxLength:=255, DefaultValue:="", NativeType:="varchar", OBTS:=False, ColumnName:="PhoneType")> _
    Public Overridable Property PhoneType() As String
        Get
            Return _PhoneType
        End Get
        Set(ByVal Value As String)
            ' PhoneType uses the same string comparison as PhoneNumber, so Nothing and
            ' String.Empty are interchangeable here.
            If _PhoneType <> Value Then
                Me.ValueChanged("PhoneType", _PhoneType, Value)
                _PhoneType = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent PhoneTypeChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OptIn" field changes.</summary>
    Public Event OptInChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.Boolean, PrimaryKey:=False, Description:="OptIn", MaxLength:=1, DefaultValue:="", NativeType:="bit", OBTS:=False, ColumnName:="OptIn")> _
    Public Overridable Property OptIn() As Boolean
        Get
            Return _OptIn
        End Get
        Set(ByVal Value As Boolean)
            ' Flipping OptIn from False to True calls ValueChanged("OptIn", False, True) before
            ' storing True. Setting the value it already holds does nothing.
            If _OptIn <> Value Then
                Me.ValueChanged("OptIn", _OptIn, Value)
                _OptIn = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent OptInChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

    ''' <summary>Event fired when the value in the "OptOutDate" field changes.</summary>
    Public Event OptOutDateChanged As System.EventHandler

    <CategoryAttribute("Database Fields")> _
    <DBColumn(False, DbType.DateTime, PrimaryKey:=False, Description:="OptOutDate", MaxLength:=8, DefaultValue:="", NativeType:="datetime", OBTS:=False, ColumnName:="OptOutDate")> _
    Public Overridable Property OptOutDate() As Date
        Get
            Return _OptOutDate
        End Get
        Set(ByVal Value As Date)
            ' Date <> compares the full date and time, so two values on the same day but at
            ' different times count as a change.
            If _OptOutDate <> Value Then
                Me.ValueChanged("OptOutDate", _OptOutDate, Value)
                _OptOutDate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent OptOutDateChanged(Me, System.EventArgs.Empty)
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
                ' ModifyByUserID and ModifyDate go through the same ValueChanged path as the other
                ' columns; these setters do not fill them in automatically when another field
                ' changes.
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
            If _ModifyDate <> Value Then
                Me.ValueChanged("ModifyDate", _ModifyDate, Value)
                _ModifyDate = Value
                If Not Me._bSuppressDirty Then
                    RaiseEvent ModifyDateChanged(Me, System.EventArgs.Empty)
                End If
            End If
        End Set
    End Property

#End Region

    ''' <summary>
    ''' The base Dispose runs first, then the instance's cGlobal reference is dropped. After
    ''' disposal, GlobalClass returns GlobalsShared.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        _GlobalClass = Nothing
    End Sub

End Class
